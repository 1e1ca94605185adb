' Builds display layouts (columns with read-only and visibility settings) for configuration
' package and work order project records. Each class exposes key constants and a FillDisplaySchema
' entry point. Some route the key through a private Select Case to a fill method; others call the
' base FillDisplaySchemaDefault and supply per-key item objects from GetDisplayItemClass. A fill
' method usually sets displaySchema.SourceSchema to a table or view schema and loops over its
' fields, calling Fill__SingleField with flags derived from each field (Guid data type, PermName
' "GUID", or a named parent or selection column). It then names the display table after that
' schema.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Display
Partial Public Class Keys

#Region "ConfigurationPackageSetAssoc"

    Partial Public Class ConfigurationPackageSetAssoc
        Inherits DisplayClassBase

        ''' <summary>
        ''' Builds an editable layout from every column of the ConfigurationPackageSetAssoc table,
        ''' with only the package link hidden. SourceSchema gets the same table object whose fields
        ''' are iterated.
        ''' </summary>
        Private Sub Fill_ConfigurationPackageSetAssoc_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)

            Dim tbl = New Schema.ConfigurationPackageSetAssoc
            displaySchema.SourceSchema = tbl
            Dim fieldCollection = tbl.DBFields
            For Each myField As DBField In fieldCollection
                ' Fn(..., False) yields the PackageGUID column name in the form stored in
                ' NameInView, and a matching column counts as the parent key. For example, with
                ' three columns where the second is PackageGUID, the loop produces visible,
                ' hidden, visible, all editable.
                Dim IsParent As Boolean = myField.NameInView = tbl.Fn(Schema.ConfigurationPackageSetAssoc.Fields.PackageGUID, False)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, myField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Keys.FillVisibleBooleanToEnum(Not IsParent))
            Next
            ' Fill__SingleField already receives tbl.TableName directly, so setting the display
            ' table name after the loop does not affect the fields added above.
            displaySchema.DisplayTable.TableName = tbl.TableName

        End Sub

    End Class

#End Region

#Region "ConfigurationPackageItems"

    ''' <summary>
    ''' Serves the single List key and fills the layout itself from the ConfigurationPackageItemList
    ''' view. It uses a hand-picked column set with per-column flags instead of looping over every
    ''' field.
    ''' </summary>
    Public Class ConfigurationPackageItems
        Inherits DisplayClassBase

        ''' <summary>
        ''' ClassName feeds both DisplayClassName and FriendlyName, so changing it changes both.
        ''' </summary>
        Friend Const ClassName As String = "ConfigurationPackageItems"
        ''' <summary>
        ''' The value must match the Case in Fill_ConfigurationPackageItemMain; any other key is
        ''' passed to ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Public Const [List] As String = "ConfigurationPackageItems.List"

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
        ''' Entry point; it forwards straight to the private dispatcher with the same arguments.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_ConfigurationPackageItemMain(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

        Private Sub Fill_ConfigurationPackageItemMain(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            ' The source schema is set before dispatch, and the List fill never replaces it, so
            ' this ConfigurationPackageItemList instance remains the source after filling.
            displaySchema.SourceSchema = New View.ConfigurationPackageItemList
            Select Case displayKey
                Case ConfigurationPackageItems.List : Fill_ConfigurationPackageItem_List(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        Private Sub Fill_ConfigurationPackageItem_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            ' A second view instance supplies only the field collection and the view name;
            ' SourceSchema keeps the instance assigned by the dispatcher.
            Dim viewSchema As New Schema.View.ConfigurationPackageItemList
            Dim tblFields As DBFieldCollection = viewSchema.ViewFields
            Dim tblName As String = viewSchema.ViewName
            ' The name must be set before the AddItem calls, because each AddItem passes
            ' displaySchema.DisplayTable.TableName on to Fill__SingleField. Moving this line below
            ' them would hand every field whatever name the table held before.
            displaySchema.DisplayTable.TableName = tblName

            'Hidden Fields         
            Fill_ConfigurationPackageItem_List_AddItem(Schema.ConfigurationPackageItems.Fields.GUID, True, False, tblFields, displaySchema, displayKey)
            ' Both key columns pass isReadOnly True and isVisible False, so the user can neither
            ' see nor change them.
            Fill_ConfigurationPackageItem_List_AddItem(Schema.ConfigurationPackageItems.Fields.PackageGUID, True, False, tblFields, displaySchema, displayKey)
            ' From here through Recurring_Cost each column is editable and visible. View-only
            ' columns use the AdditionalFields overload and base-table columns the Fields
            ' overload; both end in the same lookup.
            Fill_ConfigurationPackageItem_List_AddItem(View.ConfigurationPackageItemList.AdditionalFields.BillableCostTypeGUID, False, True, tblFields, displaySchema, displayKey)
            Fill_ConfigurationPackageItem_List_AddItem(Schema.ConfigurationPackageItems.Fields.EquipmentServiceMainGUID, False, True, tblFields, displaySchema, displayKey)
            Fill_ConfigurationPackageItem_List_AddItem(View.ConfigurationPackageItemList.AdditionalFields.PartNameGUID, False, True, tblFields, displaySchema, displayKey)
            Fill_ConfigurationPackageItem_List_AddItem(View.ConfigurationPackageItemList.AdditionalFields.SiteGUID, False, True, tblFields, displaySchema, displayKey)
            Fill_ConfigurationPackageItem_List_AddItem(Schema.ConfigurationPackageItems.Fields.EquipmentServiceItemGUID, False, True, tblFields, displaySchema, displayKey)
            Fill_ConfigurationPackageItem_List_AddItem(Schema.ConfigurationPackageItems.Fields.Quantity_Needed, False, True, tblFields, displaySchema, displayKey)
            Fill_ConfigurationPackageItem_List_AddItem(Schema.ConfigurationPackageItems.Fields.Sort_Position, False, True, tblFields, displaySchema, displayKey)
            Fill_ConfigurationPackageItem_List_AddItem(View.ConfigurationPackageItemList.AdditionalFields.One_Time_Cost, False, True, tblFields, displaySchema, displayKey)
            Fill_ConfigurationPackageItem_List_AddItem(View.ConfigurationPackageItemList.AdditionalFields.Recurring_Cost, False, True, tblFields, displaySchema, displayKey)

            ' These three columns pass isReadOnly False and isVisible False, so they are in the
            ' layout but not shown.
            Fill_ConfigurationPackageItem_List_AddItem(View.ConfigurationPackageItemList.AdditionalFields.Is_Service_Type, False, False, tblFields, displaySchema, displayKey)
            Fill_ConfigurationPackageItem_List_AddItem(View.ConfigurationPackageItemList.AdditionalFields.Allow_Cost_Adjustment, False, False, tblFields, displaySchema, displayKey)
            Fill_ConfigurationPackageItem_List_AddItem(View.ConfigurationPackageItemList.AdditionalFields.Inventory_Policy, False, False, tblFields, displaySchema, displayKey)

        End Sub

        ''' <summary>
        ''' Looks the field up in the view's collection by the enum member's name, so each
        ''' AdditionalFields name must equal a key in ViewFields; for example
        ''' AdditionalFields.SiteGUID looks up "SiteGUID". The two booleans are turned into enum
        ''' settings by the Keys helpers before reaching Fill__SingleField.
        ''' </summary>
        Private Sub Fill_ConfigurationPackageItem_List_AddItem(ByVal field As View.ConfigurationPackageItemList.AdditionalFields, isReadOnly As Boolean, isVisible As Boolean, clnFields As DBFieldCollection, displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, clnFields(field.ToString()), Keys.FillReadOnlyBooleanToEnum(isReadOnly), displaySchema.DisplayTable.TableName, Keys.FillVisibleBooleanToEnum(isVisible))
        End Sub


        ''' <summary>
        ''' Same body as the overload above but taking the base-table Fields enum. The collection
        ''' searched is still the view's, so the view must expose each base column under the same
        ''' member name, e.g. Fields.Quantity_Needed looks up "Quantity_Needed".
        ''' </summary>
        Private Sub Fill_ConfigurationPackageItem_List_AddItem(ByVal field As Schema.ConfigurationPackageItems.Fields, isReadOnly As Boolean, isVisible As Boolean, clnFields As DBFieldCollection, displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, clnFields(field.ToString()), Keys.FillReadOnlyBooleanToEnum(isReadOnly), displaySchema.DisplayTable.TableName, Keys.FillVisibleBooleanToEnum(isVisible))
        End Sub

    End Class

#End Region

#Region "ConfigurationPackageFields"

    ''' <summary>
    ''' Serves only the List key, built from every column of the ConfigurationPackageFields table.
    ''' </summary>
    Public Class ConfigurationPackageFields
        Inherits DisplayClassBase

        Friend Const ClassName As String = "ConfigurationPackageFields"
        Public Const [List] As String = "ConfigurationPackageFields.List"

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_ConfigurationPackageFields(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' List is the only accepted key; anything else goes to
        ''' ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Private Sub Fill_ConfigurationPackageFields(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Select Case displayKey
                Case ConfigurationPackageFields.List : Fill_ConfigurationPackageFields_List(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub


        ''' <summary>
        ''' Every column is editable here, and visibility depends only on the column's data type.
        ''' </summary>
        Private Sub Fill_ConfigurationPackageFields_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim tbl = New Schema.ConfigurationPackageFields
            Dim myKey = tbl.Fn(Schema.ConfigurationPackageFields.Fields.WorkFlowCustomFieldGUID, False)
            displaySchema.SourceSchema = tbl
            Dim fieldCollection = tbl.DBFields
            For Each myField As DBField In fieldCollection
                ' Is compares type identity, so only a DataType of exactly Guid hides the column;
                ' a Nullable(Of Guid) type would not match. For example a Guid column is hidden
                ' while a text column stays visible.
                Dim IsGUID As Boolean = myField.DataType Is GetType(Guid)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, myField, Schema.BaseDisplayCustomization.IsReadonly.Editable, tbl.TableName, Keys.FillVisibleBooleanToEnum(Not IsGUID))
            Next
            displaySchema.DisplayTable.TableName = tbl.TableName
        End Sub

    End Class

#End Region

#Region "ConfigurationPackageCategory"

    Partial Public Class ConfigurationPackageCategory
        Inherits DisplayClassBase

        Friend Const ClassName As String = "ConfigurationPackageCategory"
        Public Const [List] As String = "ConfigurationPackageCategory.List"
        Public Const InsertUpdate As String = "ConfigurationPackageCategory.InsertUpdate"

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
        ''' Does not fill fields itself: it calls the base FillDisplaySchemaDefault and supplies
        ''' per-key item objects through GetDisplayItemClass.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Returns a new item instance on every call. Keys not listed here, including unknown ones,
        ''' are resolved by the base implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case ConfigurationPackageCategory.List : Return New DisplayList()
                Case ConfigurationPackageCategory.InsertUpdate : Return New DisplayInsertUpdate()
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
    End Class

#End Region

#Region "WorkOrderProject"

    Partial Public Class WorkOrderProject
        Inherits DisplayClassBase

        Friend Const ClassName As String = "WorkOrderProject"
        Public Const [List] As String = "WorkOrderProject.List"
        Public Const [InsertUpdate] As String = "WorkOrderProject.InsertUpdate"
        ''' <summary>
        ''' ListSP and ListByApproval have no Case in GetDisplayItemClass below, so they are
        ''' resolved by the base implementation.
        ''' </summary>
        Public Const [ListSP] As String = "WorkOrderProject.ListSP"
        Public Const [ListByApproval] As String = "WorkOrderProject.ListByApproval"
        Public Const [ListComponents] As String = "WorkOrderProject.ListComponents"
        Public Const ListTCO As String = "WorkOrderProject.ListTCO"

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Maps List, InsertUpdate, ListComponents and ListTCO to fresh item objects; every other
        ''' key falls through to the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case WorkOrderProject.List : Return New DisplayList()
                Case WorkOrderProject.InsertUpdate : Return New DisplayInsertUpdate()
                Case WorkOrderProject.ListComponents : Return New DisplayListComponents()
                Case WorkOrderProject.ListTCO : Return New DisplayListTCO()
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
    End Class

#End Region

#Region "WorkOrderProjectResourceApproval"

    Partial Public Class WorkOrderProjectResourceApproval
        Inherits DisplayClassBase

        Friend Const ClassName As String = "WorkOrderProjectResourceApproval"
        Public Const [List] As String = "WorkOrderProjectResourceApproval.List"
        Public Const [InsertUpdate] As String = "WorkOrderProjectResourceApproval.InsertUpdate"
        Public Const [ListSummary] As String = "WorkOrderProjectResourceApproval.ListSummary"
        Public Const [ListSummarySP] As String = "WorkOrderProjectResourceApproval.ListSummarySP"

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Maps all four declared keys to fresh item objects; other keys fall through to the base
        ''' class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case WorkOrderProjectResourceApproval.List : Return New DisplayList()
                Case WorkOrderProjectResourceApproval.InsertUpdate : Return New DisplayInsertUpdate()
                Case WorkOrderProjectResourceApproval.ListSummary : Return New DisplayListSummary()
                Case WorkOrderProjectResourceApproval.ListSummarySP : Return New DisplayListSummarySP()
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
    End Class

#End Region

#Region "WorkOrderProjectResourceApproval"

    ''' <summary>
    ''' Fills its layouts directly through its own dispatcher instead of item objects. Its ClassName
    ''' and key strings equal those of WorkOrderProjectResourceApproval, so both classes report the
    ''' same DisplayClassName and accept the same key values.
    ''' </summary>
    Public Class WorkOrderProjectResourceApprovalOld
        Inherits DisplayClassBase

        Friend Const ClassName As String = "WorkOrderProjectResourceApproval"
        Public Const [InsertUpdate] As String = "WorkOrderProjectResourceApproval.InsertUpdate"
        Public Const [List] As String = "WorkOrderProjectResourceApproval.List"
        Public Const [ListSummary] As String = "WorkOrderProjectResourceApproval.ListSummary"
        Public Const [ListSummarySP] As String = "WorkOrderProjectResourceApproval.ListSummarySP"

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_WorkOrderProjectResourceApproval(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

        Private Sub Fill_WorkOrderProjectResourceApproval(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' Default source is the WorkProjectRMApproval table. The List, ListSummary and
            ' ListSummarySP fills replace it with their view, while InsertUpdate leaves it in
            ' place.
            displaySchema.SourceSchema = New WorkProjectRMApproval
            Select Case displayKey
                Case List : Fill_WorkOrderProjectResourceApproval_List(displaySchema, displayKey)
                Case ListSummary : Fill_WorkOrderProjectResourceApproval_ListSummary(displaySchema, displayKey)
                Case ListSummarySP : Fill_WorkOrderProjectResourceApproval_ListSummarySP(displaySchema, displayKey)
                Case InsertUpdate : Fill_WorkOrderProjectResourceApproval_InsertUpdate(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Uses a fresh table instance for its fields, separate from the one the dispatcher stored
        ''' as SourceSchema.
        ''' </summary>
        Private Sub Fill_WorkOrderProjectResourceApproval_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)

            Dim tbl = New WorkProjectRMApproval
            Dim fieldCollection = tbl.DBFields
            For Each myField As DBField In fieldCollection
                ' One flag drives both settings: a column whose PermName equals "GUID" becomes
                ' read-only and hidden, and any other column is editable and visible.
                Dim IsReadOnly As Boolean = myField.PermName = "GUID"
                Fill__SingleField(displaySchema.DisplayTable, displayKey, myField, Keys.FillReadOnlyBooleanToEnum(IsReadOnly), tbl.TableName, Keys.FillVisibleBooleanToEnum(Not IsReadOnly))
            Next
            displaySchema.DisplayTable.TableName = tbl.TableName

        End Sub

        Private Sub Fill_WorkOrderProjectResourceApproval_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            ' The WorkPackageRMApprovalDetailList view becomes the source before the loop;
            ' Guid-typed columns are made read-only and hidden, all others editable and visible.
            Dim tbl = New WorkPackageRMApprovalDetailList
            displaySchema.SourceSchema = tbl
            Dim fieldCollection = tbl.ViewFields
            For Each myField As DBField In fieldCollection
                Dim IsGUID As Boolean = myField.DataType Is GetType(Guid)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, myField, Keys.FillReadOnlyBooleanToEnum(IsGUID), tbl.ViewName, Keys.FillVisibleBooleanToEnum(Not IsGUID))
            Next
            displaySchema.DisplayTable.TableName = tbl.ViewName

        End Sub

        Private Sub Fill_WorkOrderProjectResourceApproval_ListSummary(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            'Adding CT213 Phase 1 - Work Package Project Approval(SP14) per CAIRS-1663 
            Dim tbl As New View.WorkProjectFullApprovalStatus
            ' Same Guid rule over the WorkProjectFullApprovalStatus view: Guid columns read-only
            ' and hidden, others editable and visible.
            Dim fieldCollection = tbl.ViewFields
            For Each myField As DBField In fieldCollection
                Dim IsGUID As Boolean = myField.DataType Is GetType(Guid)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, myField, Keys.FillReadOnlyBooleanToEnum(IsGUID), tbl.ViewName, Keys.FillVisibleBooleanToEnum(Not IsGUID))
            Next
            displaySchema.DisplayTable.TableName = tbl.ViewName
            ' SourceSchema is replaced only after the loop, so while fields are added it still
            ' holds the WorkProjectRMApproval table from the dispatcher.
            displaySchema.SourceSchema = tbl
  
        End Sub

        Private Sub Fill_WorkOrderProjectResourceApproval_ListSummarySP(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            'Adding CT213 Phase 1 - Work Package Project Approval(SP13) per CAIRS-1605/CCTT-1612 

            Dim tbl = New View.WorkProjectFullApprovalList
            Dim fieldCollection = tbl.ViewFields
            For Each myField As DBField In fieldCollection
                ' Starts from the Guid rule, then the Select Case below may force the flag on.
                Dim IsReadOnly As Boolean = myField.DataType Is GetType(Guid)
                Select Case myField.NameInView
                    ' Case expressions are evaluated on each iteration, and Fn(..., False) gives
                    ' the names in NameInView form. Because visibility is the inverse of the flag,
                    ' the four totals end up hidden as well as read-only. For example
                    ' RM_Tot_Pending, not a Guid, starts False, matches, and becomes True.
                    Case tbl.Fn(View.WorkProjectFullApprovalList.Fields.RM_Tot_Approved, False),
                        tbl.Fn(View.WorkProjectFullApprovalList.Fields.RM_Tot_No_Approval_Needed, False),
                        tbl.Fn(View.WorkProjectFullApprovalList.Fields.RM_Tot_Pending, False),
                        tbl.Fn(View.WorkProjectFullApprovalList.Fields.RM_Tot_Rejected, False)
                        IsReadOnly = True
                End Select
                Fill__SingleField(displaySchema.DisplayTable, displayKey, myField, Keys.FillReadOnlyBooleanToEnum(IsReadOnly), tbl.ViewName, Keys.FillVisibleBooleanToEnum(Not IsReadOnly))
            Next
            displaySchema.DisplayTable.TableName = tbl.ViewName
            ' As in ListSummary, the view replaces the dispatcher's table as source only after all
            ' fields are added.
            displaySchema.SourceSchema = tbl

        End Sub

    End Class

#End Region

#Region "WorkOrderProjectPackage"

    Public Class WorkOrderProjectPackage
        Inherits DisplayClassBase

        Friend Const ClassName As String = "WorkOrderProjectPackage"
        Public Const [InsertUpdate] As String = "WorkOrderProjectPackage.InsertUpdate"
        Public Const [List] As String = "WorkOrderProjectPackage.List"
        ''' <summary>
        ''' The constant's value ends in "ListSelection", not "SelectionList", so callers must pass
        ''' this constant rather than build the string from its name.
        ''' </summary>
        Public Const [SelectionList] As String = "WorkOrderProjectPackage.ListSelection"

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_WorkOrderProjectPackage(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

        Private Sub Fill_WorkOrderProjectPackage(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' Default source is the WorkPackage table. List and SelectionList replace it with
            ' their own views, while InsertUpdate keeps it.
            displaySchema.SourceSchema = New WorkPackage
            Select Case displayKey
                Case WorkOrderProjectPackage.List : Fill_WorkOrderProjectPackage_List(displaySchema, displayKey)
                Case WorkOrderProjectPackage.SelectionList : Fill_WorkOrderProjectPackage_SelectionList(displaySchema, displayKey)
                Case WorkOrderProjectPackage.InsertUpdate : Fill_WorkOrderProjectPackage_InsertUpdate(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        Private Sub Fill_WorkOrderProjectPackage_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)

            Dim tbl = New WorkPackage
            Dim fieldCollection = tbl.DBFields
            For Each myField As DBField In fieldCollection
                ' A column whose PermName equals "GUID" becomes read-only and hidden; every other
                ' WorkPackage column is editable and visible.
                Dim IsReadOnly As Boolean = myField.PermName = "GUID"
                Fill__SingleField(displaySchema.DisplayTable, displayKey, myField, Keys.FillReadOnlyBooleanToEnum(IsReadOnly), tbl.TableName, Keys.FillVisibleBooleanToEnum(Not IsReadOnly))
            Next
            displaySchema.DisplayTable.TableName = tbl.TableName

        End Sub

        Private Sub Fill_WorkOrderProjectPackage_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim tbl = New WorkPackageList
            ' The WorkPackageList view becomes the source before the loop; the Guid rule makes key
            ' columns read-only and hidden.
            displaySchema.SourceSchema = tbl
            Dim fieldCollection = tbl.ViewFields
            For Each myField As DBField In fieldCollection
                Dim IsGUID As Boolean = myField.DataType Is GetType(Guid)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, myField, Keys.FillReadOnlyBooleanToEnum(IsGUID), tbl.ViewName, Keys.FillVisibleBooleanToEnum(Not IsGUID))
            Next
            displaySchema.DisplayTable.TableName = tbl.ViewName

        End Sub

        Private Sub Fill_WorkOrderProjectPackage_SelectionList(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Dim schem = New WorkPackageSelectionList
            displaySchema.SourceSchema = schem
            Dim tbl = schem.ViewFields
            ' FnAdditional gives the name of the added Selected column in the form used by
            ' NameInView, so it can be compared per field below.
            Dim strSelectedName As String = schem.FnAdditional(WorkPackageSelectionList.AdditionalFields.Selected, False)
            For Each myField As DBField In tbl
                Dim IsGUID As Boolean = myField.DataType Is GetType(Guid)
                Dim IsSelectionField As Boolean = myField.NameInView = strSelectedName
                ' Editing and visibility are decided separately here: only the Selected column is
                ' editable, every other column is read-only, and Guid columns are hidden
                ' regardless. For example Selected is editable and visible, a Guid key is
                ' read-only and hidden, and a text column is read-only but visible.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, myField, Keys.FillReadOnlyBooleanToEnum(Not IsSelectionField), schem.ViewName, Keys.FillVisibleBooleanToEnum(Not IsGUID))
            Next
            displaySchema.DisplayTable.TableName = schem.ViewName

        End Sub

    End Class

#End Region

#Region "WorkProjectPackageFields"

    ''' <summary>
    ''' Accepts List and InsertUpdate; only InsertUpdate builds a layout from table fields.
    ''' </summary>
    Public Class WorkProjectPackageFields
        Inherits DisplayClassBase

        Friend Const ClassName As String = "WorkProjectPackageFields"
        Public Const [InsertUpdate] As String = "WorkProjectPackageFields.InsertUpdate"
        Public Const [List] As String = "WorkProjectPackageFields.List"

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_WorkProjectPackageFields(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

        Private Sub Fill_WorkProjectPackageFields(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Select Case displayKey
                Case WorkProjectPackageFields.List : Fill_WorkProjectPackageFields_List(displaySchema, displayKey)
                Case WorkProjectPackageFields.InsertUpdate : Fill_WorkProjectPackageFields_InsertUpdate(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        Private Sub Fill_WorkProjectPackageFields_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)

            Dim tbl = New WorkPackageFields
            ' SourceSchema is the same WorkPackageFields instance whose fields are iterated.
            displaySchema.SourceSchema = tbl
            Dim fieldCollection = tbl.DBFields
            For Each myField As DBField In fieldCollection
                ' A column whose PermName equals "GUID" becomes read-only and hidden; all other
                ' columns are editable and visible.
                Dim IsReadOnly As Boolean = myField.PermName = "GUID"
                Fill__SingleField(displaySchema.DisplayTable, displayKey, myField, Keys.FillReadOnlyBooleanToEnum(IsReadOnly), tbl.TableName, Keys.FillVisibleBooleanToEnum(Not IsReadOnly))
            Next
            displaySchema.DisplayTable.TableName = tbl.TableName

        End Sub

        Private Sub Fill_WorkProjectPackageFields_List(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Throw New Exception(displayKey & " display key not implemented.")
        End Sub

    End Class

#End Region

End Class
End Namespace
