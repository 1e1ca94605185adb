' Describes how records of several interface and assignment tables are presented, by filling a
' display schema with one entry per field and deciding for each field whether it is shown and
' whether it can be edited. Each class maps string display keys to either a hand-built field list
' or a display item class, and its FillDisplaySchema override is the entry point that receives the
' key. The hand-built routines first set displaySchema.SourceSchema, then add fields through
' Fill__SingleField, and then name DisplayTable after the source table or view. Classes that call
' FillDisplaySchemaDefault build no field list themselves; instead they override
' GetDisplayItemClass to map keys to item classes.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
    Partial Public Class Keys

        Partial Public Class Interface911Old
            Inherits DisplayClassBase

            ''' <summary>
            ''' Builds the add/edit layout for the Interface911 table with one Fill__SingleField
            ''' call per column. Each call passes the display table, the key, the column definition
            ''' taken from a fresh schema instance, an edit rule, the source table name and a
            ''' visibility flag. Columns are added in the order written here, so reordering these
            ''' calls changes the order in which they reach DisplayTable.
            ''' </summary>
            Private Sub Fill_Interface911_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim SourceSchema As New Schema.Interface911
                displaySchema.SourceSchema = SourceSchema

                With SourceSchema.DBFields
                    ' GUID is hidden and uses ForExistingRecords, so it is locked once the record
                    ' exists.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Template_Name), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Format_911), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    ' Path, Last_Date_Time, NENA_Format, Extract_Date and Modify_Termination use
                    ' ForExistingRecords and are locked on edit; every other column in this
                    ' routine uses the Editable rule.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Path), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    ' File_Name pairs a hidden column with the Editable rule, unlike GUID, which
                    ' is hidden and ForExistingRecords.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.File_Name), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Extension_Length), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Last_Date_Time), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.NENA_Format), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Initialize_or_Change), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Company_Name), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.State), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Extract_Date), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Country_ID), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)


                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Cycle_Counter), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Modify_Termination), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)


                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.No_Header_Footer), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Run_On_Schedule), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Remove_Counter_In_File_Name), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Remove_XX_Ports_from_Configured_Sets), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Remove_Quotes_On_Output), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.Standard_Records_Only), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema(Schema.Interface911.Fields.API_Template), BaseDisplayCustomization.IsReadonly.Editable, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)

                    ' The display table takes the Interface911 table name only after all fields
                    ' are added; each field entry already carries that name through its fifth
                    ' argument.
                    displaySchema.DisplayTable.TableName = SourceSchema.TableName
                End With
            End Sub

            ''' <summary>
            ''' Builds the dial plan layout. SourceSchema is the NumberPlanBySiteAndSwitch view, but
            ''' the column definitions come from the NumberPlanSiteAssociation and NumberPlanMain
            ''' table schemas and are labelled with the view's name. Each field is therefore
            ''' attributed to the view rather than to the table it was defined in. All four fields
            ''' use ForExistingRecords, so none of them can be changed on an existing record.
            ''' </summary>
            Private Sub Fill_Interface911_LoadDialPlan(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim SourceSchema As New Schema.View.NumberPlanBySiteAndSwitch
                Dim NumberPlanMain As New Schema.NumberPlanMain
                Dim NumberPlanSiteAssociation As New Schema.NumberPlanSiteAssociation
                displaySchema.SourceSchema = SourceSchema

                With SourceSchema.ViewFields
                    ' SiteGUID and NumberPlanMain's GUID are hidden; only the plan name and the
                    ' directory number mask are shown.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, NumberPlanSiteAssociation(Schema.NumberPlanSiteAssociation.Fields.SiteGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.FalseValue)

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, NumberPlanMain(Schema.NumberPlanMain.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, NumberPlanMain(Schema.NumberPlanMain.Fields.Number_Plan_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, NumberPlanMain(Schema.NumberPlanMain.Fields.Directory_Number_Mask), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

                    ' Named after the view, matching the name passed with each field above.
                    displaySchema.DisplayTable.TableName = SourceSchema.ViewName
                End With
            End Sub

        End Class

        Partial Public Class Interface411
            Inherits DisplayClassBase
            ''' <summary>
            ''' ClassName is what DisplayClassName returns, and through it FriendlyName as well.
            ''' </summary>
            Friend Const ClassName As String = "Interface411"

            ''' <summary>
            ''' Key strings are prefixed with the class name, and GetDisplayItemClass compares the
            ''' incoming key against these values.
            ''' </summary>
            Public Const List As String = "Interface411.List"
            Public Const InsertUpdate As String = "Interface411.InsertUpdate"
            ''' <summary>
            ''' LoadDialPlan is not one of the cases in GetDisplayItemClass below, so this key is
            ''' handed to the base class implementation.
            ''' </summary>
            Public Const LoadDialPlan As String = "Interface411.List.LOADDIALPLAN"

            ''' <summary>
            ''' Every class in this file returns an empty Description; FriendlyName falls back to
            ''' the class name instead.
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
            ''' Delegates to FillDisplaySchemaDefault in the base class. No field list is built in
            ''' this class; the only per-key choice it makes is in GetDisplayItemClass.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)

            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps a display key to the item class that handles it: List gives a DisplayList, and
            ''' InsertUpdate gives a DisplayInsertUpdate. Any other key, including LoadDialPlan,
            ''' falls out of the Select.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case (displayKey)
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                ' Whatever the base class returns for an unmatched key is passed straight back.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class


        Partial Public Class Interface411ColumnMapping
            Inherits DisplayClassBase
            ''' <summary>
            ''' Follows the same shape as Interface411 but has no dial plan key: only List and
            ''' InsertUpdate get item classes here.
            ''' </summary>
            Friend Const ClassName As String = "Interface411ColumnMapping"

            Public Const List As String = "Interface411ColumnMapping.List"
            Public Const InsertUpdate As String = "Interface411ColumnMapping.InsertUpdate"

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
            ''' Like Interface411, this class leaves schema filling to the base class default.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)

            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Any key other than the two constants is passed to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case (displayKey)
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class Interface411SiteAssoc
            Inherits DisplayClassBase
            ''' <summary>
            ''' Interface411SiteAssoc builds its single layout by hand instead of through an item
            ''' class.
            ''' </summary>
            Friend Const ClassName As String = "Interface411SiteAssoc"

            Public Const InsertUpdate As String = "Interface411SiteAssoc.InsertUpdate"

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
            ''' Entry point; all the work is done in Fill_Interface411SiteAssoc.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_Interface411SiteAssoc(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Sets the source schema first, then accepts only the InsertUpdate key. Any other key
            ''' is passed to ThrowDisplayItemClassNotFoundException after SourceSchema has already
            ''' been replaced.
            ''' </summary>
            Private Sub Fill_Interface411SiteAssoc(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.Interface411SiteAssoc
                Select Case displayKey
                    Case InsertUpdate
                        Fill_Interface411SiteAssoc_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Adds every Interface411SiteAssoc column in the collection's order, each visible and
            ''' ForExistingRecords, so an existing association shows all columns locked. A second
            ''' schema instance is used only to read fields and the table name;
            ''' displaySchema.SourceSchema keeps the instance set by the caller. For example, a
            ''' schema with three columns yields three entries, none of them hidden.
            ''' </summary>
            Private Sub Fill_Interface411SiteAssoc_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim SourceSchema As New Schema.Interface411SiteAssoc
                Dim fields As Unique.Utilities.DBFieldCollection = SourceSchema.DBFields
                For Each fld As Unique.Utilities.DBField In fields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Next
                ' Set after the loop, as in the other hand-built routines except the two
                ' Assignment view lists.
                displaySchema.DisplayTable.TableName = SourceSchema.TableName
            End Sub

        End Class

        ''' <summary>
        ''' Assignment hand-builds the layout for each of its three keys instead of using item
        ''' classes.
        ''' </summary>
        Public Class Assignment
            Inherits DisplayClassBase
            Friend Const ClassName As String = "Assignment"

            Public Const InsertUpdate As String = "Assignment.InsertUpdate"
            Public Const ListSetDeviceByOwner As String = "Assignment.ListSetDeviceByOwner"
            ''' <summary>
            ''' The value of ListAllDeviceNumbers differs from its constant name, and keys are
            ''' matched on the value, so callers should refer to the constant rather than retype the
            ''' text.
            ''' </summary>
            Public Const ListAllDeviceNumbers As String = "Assignment.ListListAllDeviceNumbers"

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
            ''' Entry point; dispatching happens in Fill_Assignment.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_Assignment(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Dispatches on the key. With no Case Else, an unrecognised key returns without
            ''' touching displaySchema, unlike the classes here that pass unknown keys to
            ''' ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_Assignment(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Select Case displayKey
                    Case InsertUpdate
                        Fill_Assignment_DoInsertUpdate(displaySchema, displayKey)
                    Case ListSetDeviceByOwner
                        Fill_Assignment_ListSetDeviceByOwner(displaySchema, displayKey)
                    Case ListAllDeviceNumbers
                        Fill_Assignment_ListAllDeviceNumbers(displaySchema, displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Builds the add/edit form from every Assignment column, all visible and Editable. Two
            ''' instances exist. The one stored in displaySchema.SourceSchema supplies the name
            ''' passed with each field, via TableOrViewName. The local one supplies the column list
            ''' and the final DisplayTable name.
            ''' </summary>
            Private Sub Fill_Assignment_DoInsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.Assignment
                Dim SourceSchema As New Schema.Assignment
                Dim fields As Unique.Utilities.DBFieldCollection = SourceSchema.DBFields
                For Each fld As Unique.Utilities.DBField In fields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.Editable, displaySchema.SourceSchema.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Next
                displaySchema.DisplayTable.TableName = SourceSchema.TableName
            End Sub

            ''' <summary>
            ''' Builds a list from the SetDeviceByOwner view. SkipFillSchema and UseDistinctKeyword
            ''' are set to True on displaySchema itself; this routine and ListAllDeviceNumbers are
            ''' the only ones in this file that set them.
            ''' </summary>
            Private Sub Fill_Assignment_ListSetDeviceByOwner(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim SourceSchema As New Schema.View.SetDeviceByOwner
                displaySchema.SourceSchema = SourceSchema
                displaySchema.SkipFillSchema = True

                With displaySchema.DisplayTable
                    ' Unlike most routines here, the table name is assigned before fields are
                    ' added. It is the only statement that uses the With target, since
                    ' UseDistinctKeyword belongs to displaySchema, not DisplayTable.
                    .TableName = SourceSchema.ViewName
                    displaySchema.UseDistinctKeyword = True

                    ' Fields come from ViewFieldItem on the view schema itself rather than from
                    ' table schemas. GUID and SwitchGUID are hidden; directory number, port, set
                    ' type and set template are the visible columns. All six use
                    ' ForExistingRecords.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.SetDeviceByOwner.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.SetDeviceByOwner.Fields.Directory_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.SetDeviceByOwner.Fields.Port_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.SetDeviceByOwner.Fields.Set_Type_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.SetDeviceByOwner.Fields.Set_Template), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.SetDeviceByOwner.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                End With
            End Sub

            ''' <summary>
            ''' Follows the same pattern as ListSetDeviceByOwner over the ListAllDeviceNumbers view,
            ''' again with both flags set and the table named first.
            ''' </summary>
            Private Sub Fill_Assignment_ListAllDeviceNumbers(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim SourceSchema As New Schema.View.ListAllDeviceNumbers
                displaySchema.SourceSchema = SourceSchema
                displaySchema.SkipFillSchema = True

                With displaySchema.DisplayTable
                    .TableName = SourceSchema.ViewName
                    displaySchema.UseDistinctKeyword = True

                    ' Only GUID is hidden here. The six visible columns give the number, its phone
                    ' type and button, and the building, room and floor, all using
                    ' ForExistingRecords.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.ListAllDeviceNumbers.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.ListAllDeviceNumbers.Fields.Directory_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.ListAllDeviceNumbers.Fields.Phone_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.ListAllDeviceNumbers.Fields.Button_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.ListAllDeviceNumbers.Fields.Building_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.ListAllDeviceNumbers.Fields.Room), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SourceSchema.ViewFieldItem(Schema.View.ListAllDeviceNumbers.Fields.Floor), BaseDisplayCustomization.IsReadonly.ForExistingRecords, SourceSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                End With
            End Sub

        End Class

        Partial Public Class BilledAssignmentAccount
            Inherits DisplayClassBase
            ''' <summary>
            ''' BilledAssignmentAccount builds one field list and uses it for both of its keys.
            ''' </summary>
            Friend Const ClassName As String = "BilledAssignmentAccount"

            Public Const List As String = "BilledAssignmentAccount.List"
            Public Const InsertUpdate As String = "BilledAssignmentAccount.InsertUpdate"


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
            ''' Entry point; key handling is done in Fill_BilledAssignmentAccountMain.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_BilledAssignmentAccountMain(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Sets the source schema, then routes both List and InsertUpdate to the same fill
            ''' routine, so the list and the edit form get identical columns and rules. Other keys
            ''' go to ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_BilledAssignmentAccountMain(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.BilledAssignmentAccounts
                Select Case displayKey
                    Case InsertUpdate
                        Fill_BilledAssignmentAccount_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_BilledAssignmentAccount_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Adds every BilledAssignmentAccounts column, choosing visibility and edit rule per
            ''' column by its PermName. There are three outcomes. "GUID" is hidden and
            ''' ForExistingRecords. The BilledAssignmentGUID column is hidden but Editable. Every
            ''' other column is visible and Editable. For example, GUID, BilledAssignmentGUID and
            ''' one account column give two hidden entries and one visible entry.
            ''' </summary>
            Private Sub Fill_BilledAssignmentAccount_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim SourceSchema As New Schema.BilledAssignmentAccounts
                Dim fields As Unique.Utilities.DBFieldCollection = SourceSchema.DBFields
                ' Declared outside the loop, but every Case branch assigns both variables, so no
                ' value carries over from the previous column.
                Dim vis As BaseDisplayCustomization.Visibility
                Dim vLog As BaseDisplayCustomization.IsReadonly
                For Each fld As Unique.Utilities.DBField In fields
                    ' Cases are tested in order, so a PermName of "GUID" takes the first branch
                    ' even if it would also match the second.
                    Select Case fld.PermName
                        Case "GUID"
                            vis = BaseDisplayCustomization.Visibility.FalseValue
                            vLog = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' The comparison value is the name Fn returns for the BilledAssignmentGUID
                        ' field, called here with False as its second argument.
                        Case SourceSchema.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False)
                            vis = BaseDisplayCustomization.Visibility.FalseValue
                            vLog = BaseDisplayCustomization.IsReadonly.Editable
                        Case Else
                            vis = BaseDisplayCustomization.Visibility.TrueValue
                            vLog = BaseDisplayCustomization.IsReadonly.Editable
                    End Select

                    ' Each field is added with the table name and the two rules chosen above for
                    ' that column.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, vLog, SourceSchema.TableName, vis)
                Next
                displaySchema.DisplayTable.TableName = SourceSchema.TableName
            End Sub

        End Class

        Partial Public Class EquipmentServiceAssignedItem
            Inherits DisplayClassBase
            ''' <summary>
            ''' Unlike the other classes, ClassName here is Public rather than Friend, so it can be
            ''' read outside the assembly.
            ''' </summary>
            Public Const ClassName As String = "EquipmentServiceAssignedItem"

            ' There is no update for this display view
            Public Const List As String = "EquipmentServiceAssignedItem.List"
            ''' <summary>
            ''' These keys extend the List prefix with an extra segment, and each maps to its own
            ''' item class in GetDisplayItemClass.
            ''' </summary>
            Public Const ListByImportProject As String = "EquipmentServiceAssignedItem.List.ByImportProject"
            Public Const ListByImportProjectGroup As String = "EquipmentServiceAssignedItem.List.ByImportProjectGroup"
            Public Const ListByDynamic As String = "EquipmentServiceAssignedItem.List.ByDynamic"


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
            ''' No field list is built here; schema filling is left to the base class default.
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
            ''' Maps four list keys to four item classes: List to DisplayList, ByImportProject to
            ''' DisplayImportProject, ByImportProjectGroup to DisplayImportProjectGroupLevel, and
            ''' ByDynamic to DisplayDynamic. No InsertUpdate key exists in this class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case (displayKey)
                    Case List
                        Return New DisplayList
                    Case ListByImportProject
                        Return New DisplayImportProject
                    Case ListByImportProjectGroup
                        Return New DisplayImportProjectGroupLevel
                    Case ListByDynamic
                        Return New DisplayDynamic
                End Select
                ' Any other key, including one with an InsertUpdate suffix, is returned from the
                ' base class.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class


    End Class

End Namespace
