' Describes the schema for a table of per-package fields and supplies the dropdowns that help fill
' two of its columns. DBFields builds and caches the column list on first read, and the indexer,
' Fn, SQLJoin and both constraint methods all reach their fields through it. The constraint
' methods expect the DataSet to already hold a table named by TableName. Two nested dropdown
' managers work as a chain. DisplayNameDropdown picks display keys from the package type held in
' the caller's model state. FieldNameDropdown takes that list, expands each key into its columns
' through a fill delegate the caller supplies, and filters those columns per key.
Imports Unique.Utilities

Imports Unique.Cairs.APIBase.ConfigurationPackage
Imports Unique.CAIRS.Common.Display

Namespace Schema
    Partial Public Class ConfigurationPackageFields
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "Data Schema Elements"

        ''' <summary>
        ''' A new MetaSchemaProperties is built on each call, carrying the single action class
        ''' "ConfigurationPackage".
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            MetaProperties.ActionClass.Add("ConfigurationPackage")
            Return MetaProperties
        End Function

        ''' <summary>
        ''' Every DBField, constraint lookup and dropdown DataTable in this class takes its table
        ''' name from this property.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Fields are added in the order the table defines them, and each is named by its Fields
        ''' member's ToString. Only the first eleven Fields members, GUID through Help_Text, get a
        ''' DBField here. Lookups through the indexer or Fn therefore resolve only for those. The
        ''' collection is stored in m_DbFields as well as returned.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , CType(0, DbFieldDefault)))
            m_DbFields.Add(New DBField(TableName, Fields.PackageGUID.ToString, True, GetType(Guid), , , , , , "The package that this field is associated with"))
            m_DbFields.Add(New DBField(TableName, Fields.Sort_Position.ToString, False, GetType(Short), , , , , , "The relative position that this field appears in a list."))
            ' The dropdown for Display_Name offers display keys, and the package type in the
            ' caller's model state decides which ones.
            Dim fldDisplayName As New DBField(TableName, Fields.Display_Name.ToString, True, GetType(String), 100, , , , , "The name of the table that the field in this record comes from.")
            fldDisplayName.DropdownManager = New DisplayNameDropdown
            m_DbFields.Add(fldDisplayName)
            ' The dropdown for Field_Name lists column names taken from the display keys that
            ' DisplayNameDropdown offers, so the two columns are filled as a pair.
            Dim fldName As New DBField(TableName, Fields.Field_Name.ToString, True, GetType(String), 256, , , , , "A field that is available for this package.")
            fldName.DropdownManager = New FieldNameDropdown
            m_DbFields.Add(fldName)

            m_DbFields.Add(New DBField(TableName, Fields.Custom_Field_Name.ToString, False, GetType(String), 256, , , , , "The name for this field to display to the user."))
            Dim fld As New DBField(TableName, Fields.Availability.ToString, True, GetType(Byte), , , , , , "Setting that indicates if the field will be available when configuring the package from subscriber portal, or at a later time for review only.")
            ' The choices for Availability come from the Availability enum in the DTO.Table
            ' namespace, not from a hand-built list.
            fld.DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.ConfigurationPackageFields.Availability))
            m_DbFields.Add(fld)
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlowCustomFieldGUID.ToString, False, GetType(Guid), , , , , , "If this field is related to a work flow custom field, then this is a reference to that field."))
            m_DbFields.Add(New DBField(TableName, Fields.Textbox_Lines.ToString, False, GetType(Byte), , , , , , "Number of lines a text box can be."))
            m_DbFields.Add(New DBField(TableName, Fields.Required_Field.ToString, False, GetType(Boolean), , , , , , "Is the field required; for all fields EXCEPT boolean fields."))
            m_DbFields.Add(New DBField(TableName, Fields.Help_Text.ToString, False, GetType(String), , , , , , "Help text for this custom field.  This shows up under the field name on the portal."))
            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' The list is built on the first read and reused after that. Because GetFields also
        ''' assigns m_DbFields, either path leaves the cache set.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is unique for each row on its own.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

            ' The composite key of PackageGUID, Display_Name and Field_Name lets one package list
            ' the same field name under different display keys. It rejects the same name twice
            ' under one key.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.PackageGUID), Fn(Fields.Display_Name), Fn(Fields.Field_Name))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both rules are Cascade, so changes to a configuration package's key carry down to
            ' its field rows.
            ConfigurationPackage.RelateToConfigurationPackage(dsNew, TableName, Fn(Fields.PackageGUID), Rule.Cascade, Rule.Cascade)
            ' Both rules are None for the workflow custom field link, so changes to that parent
            ' are not propagated to these rows.
            WorkFlowCustomField.RelateToGUID(dsNew, TableName, Fn(Fields.WorkFlowCustomFieldGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Indexes are on the database and are optional.
            'Usually anything in ForeignKeyConstraints automatically creates an index in
            'the database, but if you want to index something else, you can do it here.
        End Sub

        ''' <summary>
        ''' Description of this table for the schema tables.
        ''' </summary>
        ReadOnly Property Description() As String
            Get
                Return "Fields that can be filled out for an Configuration Package.  These fields are used when creating the assignment related to the package."
            End Get
        End Property

        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

#Region "Table-specific renamings"

        ''' <summary>
        ''' The field is looked up by the enum member's name through DBFields, so the first use
        ''' triggers the lazy build.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName, with the table name added in front when asked. For
        ''' example, Fn(Fields.Sort_Position, True) gives TableName, a dot, then the PermName of
        ''' Sort_Position.
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property

        ''' <summary>
        ''' Operator and Value are appended as given, with no spacing or quoting added.
        ''' SQLJoin(Fields.PackageGUID, " = ", x) yields the qualified column name followed by " = "
        ''' and then x.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region

#End Region

#Region "Dropdown"

        ''' <summary>
        ''' The dropdown has two columns: ValueKEY holds a display key and DataVALUE holds a
        ''' readable label. The helper functions below reuse the same row-building logic to list
        ''' keys across all package types.
        ''' </summary>
        Public Class DisplayNameDropdown
            Inherits DBField.DropdownManagerClass

            Public Sub New()
                ' Sets the inherited flag that marks this manager as having a custom dropdown, and
                ' CustomDropdown below supplies it.
                Me.m_hasCustomDropdown = True
            End Sub

            ''' <summary>
            ''' When the model state is missing or has no Package_Type entry, an empty table with
            ''' both columns in place is returned.
            ''' </summary>
            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
                Dim dtDropdown As DataTable = CustomDropdown_Initialize()

                'if someone has called this dropDown manager,
                'then the caller has supplied information about the class that has this field in it.
                If dropArgs.ModelState IsNot Nothing Then
                    If dropArgs.ModelState.HashTable.Contains(ConfigurationPackage.Fields.Package_Type.ToString) Then
                        ' The stored value is converted to Byte and then to the PackageType enum.
                        ' A value that cannot be read as a Byte will throw here.
                        Dim packageType As ConfigurationPackage.PackageType = CByte(dropArgs.ModelState.HashTable(ConfigurationPackage.Fields.Package_Type.ToString))
                        CustomDropdown_AddRows(packageType, dtDropdown)
                    End If
                End If

                Return dtDropdown
            End Function ' CustomDropdown 


            ''' <summary>
            ''' A temporary ConfigurationPackageFields instance is created only to name the table.
            ''' FieldNameDropdown reads the ValueKEY and DataVALUE column names back, so they must
            ''' stay in step.
            ''' </summary>
            Private Function CustomDropdown_Initialize() As System.Data.DataTable
                Dim schema As New ConfigurationPackageFields
                Dim dtDropdown_return As New System.Data.DataTable(schema.TableName)
                dtDropdown_return.Columns.Add(New System.Data.DataColumn("ValueKEY", GetType(String)))
                dtDropdown_return.Columns.Add(New System.Data.DataColumn("DataVALUE", GetType(String)))
                Return dtDropdown_return
            End Function

            ''' <summary>
            ''' Each known package type first adds its own display keys, and a type with no matching
            ''' case adds none. The custom field list key is always appended last. For example,
            ''' Cell_Phone yields three rows: CellPhone, then WorkOrderMain, then
            ''' WorkFlowCustomField.List.
            ''' </summary>
            Private Sub CustomDropdown_AddRows(ByVal packageType As ConfigurationPackage.PackageType, ByVal dtDropdown As DataTable)
                Select Case packageType
                    Case ConfigurationPackage.PackageType.Circuit
                        dtDropdown.Rows.Add(Display.Keys.Circuit.InsertUpdate, "Circuit")
                        dtDropdown.Rows.Add(Display.Keys.Connectivity.InsertUpdate, "Location")
                        dtDropdown.Rows.Add(Display.Keys.WorkOrderMain.InsertUpdate, "Related Work Order Fields")
                    Case ConfigurationPackage.PackageType.Set_Device
                        dtDropdown.Rows.Add(Display.Keys.Connectivity.InsertUpdate, "Location")
                        dtDropdown.Rows.Add(Display.Keys.DirectoryLineProperties.InsertUpdate, "Related Directory Line Data")
                        dtDropdown.Rows.Add(Display.Keys.WorkOrderMain.InsertUpdate, "Related Work Order Fields")
                    Case ConfigurationPackage.PackageType.Authorization_Code
                        dtDropdown.Rows.Add(Display.Keys.AuthorizationCode.InsertUpdate, "Authorization Code")
                        dtDropdown.Rows.Add(Display.Keys.WorkOrderMain.InsertUpdate, "Related Work Order Fields")
                    Case ConfigurationPackage.PackageType.Cell_Phone
                        dtDropdown.Rows.Add(Display.Keys.CellPhone.InsertUpdate, "Cell Phone")
                        dtDropdown.Rows.Add(Display.Keys.WorkOrderMain.InsertUpdate, "Related Work Order Fields")
                    Case ConfigurationPackage.PackageType.General_Task
                        dtDropdown.Rows.Add(Display.Keys.GeneralTask.InsertUpdate, "General Task")
                        dtDropdown.Rows.Add(Display.Keys.WorkOrderMain.InsertUpdate, "Related Work Order Fields")
                End Select
                dtDropdown.Rows.Add(Display.Keys.WorkFlowCustomField.List, "Custom Field")
            End Sub

            ''' <summary>
            ''' Rows are built once for each PackageType value in enum order, and duplicates are
            ''' kept. The WorkOrderMain key and the custom field row repeat for every type that adds
            ''' them.
            ''' </summary>
            Public Function GetAllPackageDisplayKeysAsTable() As System.Data.DataTable
                Dim values As Array = System.Enum.GetValues(GetType(ConfigurationPackage.PackageType))

                Dim dt As DataTable = CustomDropdown_Initialize()
                For Each value In values
                    CustomDropdown_AddRows(value, dt)
                Next

                Return dt
            End Function

            ''' <summary>
            ''' Duplicate display keys are removed while the order in which each first appears is
            ''' kept. Contains is a linear scan, which is fine for a list this short.
            ''' </summary>
            Public Function GetAllPackageDisplayKeysAsList() As List(Of String)
                Dim dt As DataTable = GetAllPackageDisplayKeysAsTable()
                Dim lst As New List(Of String)
                Dim pos As Integer = dt.Columns("ValueKEY").Ordinal
                For Each dr As DataRow In dt.Rows
                    Dim displayKey As String = dr(pos).ToString
                    If Not lst.Contains(displayKey) Then
                        lst.Add(displayKey)
                    End If
                Next
                Return lst
            End Function

            ''' <summary>
            ''' Maps each table name to the first display key that resolves to it. Keys that resolve
            ''' to an empty table name are skipped. When later keys share a table name with an
            ''' earlier one, they are ignored, so list order decides which key wins.
            ''' </summary>
            Public Function GetAllPackageDisplayKeyWithTableNameKey() As Dictionary(Of String, String)
                Dim lst As List(Of String) = GetAllPackageDisplayKeysAsList()
                Dim dic As New Dictionary(Of String, String)
                For Each displayKey As String In lst
                    Dim keyTableName As String = Display.Utilities.GetTableNameFromDisplayKey(displayKey)
                    If keyTableName = String.Empty Then
                        Continue For
                    End If
                    If dic.ContainsKey(keyTableName) Then
                        Continue For
                    End If
                    dic.Add(keyTableName, displayKey)
                Next
                Return dic
            End Function

        End Class


        ''' <summary>
        ''' Reuses the base class's choice of display keys and turns each key into one row per
        ''' usable column. The returned table has four columns: column name, caption, display label
        ''' and display key.
        ''' </summary>
        Private Class FieldNameDropdown
            Inherits DisplayNameDropdown


            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
                ' If the base returns no rows because the model state has no package type, the
                ' loop below does nothing. An empty table with all four columns in place is
                ' returned.
                Dim dtDropdown_DisplayName As DataTable = MyBase.CustomDropdown(dropArgs)

                Dim schema As New ConfigurationPackageFields
                Dim dtDropdown_return As New System.Data.DataTable(schema.TableName)
                dtDropdown_return.Columns.Add(New System.Data.DataColumn("ValueKEY", GetType(String)))
                Dim dataValueColumn As New System.Data.DataColumn("DataVALUE", GetType(String))
                ' The caption of the value column is set to the PermName of Field_Name.
                dataValueColumn.Caption = schema.Fn(ConfigurationPackageFields.Fields.Field_Name)

                dtDropdown_return.Columns.Add(dataValueColumn)
                dtDropdown_return.Columns.Add(New System.Data.DataColumn("Display", GetType(String)))
                ' The fourth column is named from Display_Name's NameInView and typed from its
                ' DataType. It holds the display key of the row's source.
                dtDropdown_return.Columns.Add(CreateDataColumnFromDbField(schema.DBFieldItem(ConfigurationPackageFields.Fields.Display_Name)))

                For Each dr As DataRow In dtDropdown_DisplayName.Rows
                    Dim displayKey As String = dr("ValueKEY").ToString
                    Dim displayName As String = dr("DataVALUE").ToString

                    If displayKey = Display.Keys.WorkFlowCustomField.List Then
                        'Do not populate this display dictionary key again.  It will repopulate the whole dictionary and show all workflow custom fields.
                        Continue For
                    End If

                    'get details of display dictionary key and display as actual field
                    Dim args As New DBField.DropdownManagerClass.FillDisplaySchemaArgs
                    ' A new, separate ModelState goes with the request instead of the caller's.
                    ' Only the display key decides which schema comes back.
                    args.DisplayKey = displayKey
                    args.NewModelState = New ModelState(String.Empty)
                    ' The delegate is supplied by the caller through dropArgs and must be set.
                    ' Only the first table of the DataSet it returns is examined.
                    Dim dsKeyDetails As DataSet = dropArgs.FillDisplaySchemaPointer.Invoke(args)
                    Dim dtKeyDetails As DataTable = dsKeyDetails.Tables(0)
                    For Each colDetailKey As DataColumn In dtKeyDetails.Columns
                        Dim bIsOK As Boolean = True
                        ' Columns that ColumnVisible rejects are skipped before any per-key rule
                        ' is checked. A display key with no branch below, such as WorkOrderMain,
                        ' keeps every visible column.
                        If Properties.ColumnVisible(colDetailKey, True) Then
                            ' For Connectivity, string columns are kept and non-string columns are
                            ' dropped, with BuildingGUID as the one exception.
                            If displayKey = Display.Keys.Connectivity.InsertUpdate Then
                                If colDetailKey.DataType IsNot GetType(String) Then
                                    If colDetailKey.ColumnName <> View.Connectivity.Fields.BuildingGUID.ToString Then
                                        bIsOK = False
                                    End If
                                End If

                            ElseIf displayKey = Display.Keys.DirectoryLineProperties.InsertUpdate Then
                                ' For directory line properties, only COSNameGUID and CORNameGUID
                                ' are kept.
                                If colDetailKey.ColumnName = DirectoryLineProperties.Fields.COSNameGUID.ToString Then
                                    bIsOK = True
                                ElseIf colDetailKey.ColumnName = DirectoryLineProperties.Fields.CORNameGUID.ToString Then
                                    bIsOK = True
                                Else
                                    bIsOK = False
                                End If
                            ElseIf displayKey = Display.Keys.Circuit.InsertUpdate Then
                                ' For circuits, eight named fields are kept. Any column whose
                                ' upper-cased name contains MISC is also kept, so a column named
                                ' Misc_1 passes. All other columns are dropped.
                                Select Case colDetailKey.ColumnName
                                    Case Circuit.Fields.Bandwidth.ToString, Circuit.Fields.Circuit_Description.ToString, Circuit.Fields.Circuit_Name.ToString, Circuit.Fields.CircuitTypeGUID.ToString, Circuit.Fields.Default_Needed_Paths.ToString, Circuit.Fields.Notes.ToString, Circuit.Fields.Official.ToString, Circuit.Fields.Trouble_Restoration_Priority.ToString
                                        bIsOK = True
                                    Case Else
                                        If colDetailKey.ColumnName.ToUpper.Contains("MISC") Then
                                            bIsOK = True
                                        Else
                                            bIsOK = False
                                        End If
                                End Select
                            ElseIf displayKey = Display.Keys.CellPhone.InsertUpdate Then
                                ' For cell phones, every visible column is kept except the three
                                ' listed here. Their names come from the schema reached through
                                ' the display key's SchemaRef.
                                Dim cellPhoneKey As New Display.Keys.CellPhone.DisplayInsertUpdate()
                                Dim cellPhoneSchema As CellPhoneMain = cellPhoneKey.SchemaRef
                                Select Case colDetailKey.ColumnName
                                    Case cellPhoneSchema.Fn(CellPhoneMain.Fields.SiteGUID), _
                                         cellPhoneSchema.Fn(CellPhoneMain.Fields.SubscriberGUID), _
                                         cellPhoneSchema.Fn(CellPhoneMain.Fields.Publishing_Option)
                                        bIsOK = False
                                    Case Else
                                        bIsOK = True
                                End Select
                            ElseIf displayKey = Display.Keys.GeneralTask.InsertUpdate Then
                                ' For general tasks, every visible column is kept except SiteGUID
                                ' and SubscriberGUID, resolved through the task schema.
                                Dim generalTaskKey As New Display.Keys.GeneralTask.DisplayInsertUpdate()
                                Dim generalTaskSchema As GeneralTaskMain = generalTaskKey.SchemaRef
                                Select Case colDetailKey.ColumnName
                                    Case generalTaskSchema.Fn(GeneralTaskMain.Fields.SiteGUID), _
                                         generalTaskSchema.Fn(GeneralTaskMain.Fields.SubscriberGUID)
                                        bIsOK = False
                                    Case Else
                                        bIsOK = True
                                End Select
                            ElseIf displayKey = Display.Keys.AuthorizationCode.InsertUpdate Then
                                ' For authorization codes, the seven listed billing, subscriber
                                ' and switch columns are removed and everything else is kept.
                                Dim authorizationCodeKey As New Display.Keys.AuthorizationCode.DisplayInsertUpdate()
                                Dim authorizationCodeSchema As AuthorizationCode = authorizationCodeKey.SchemaRef
                                Select Case colDetailKey.ColumnName
                                    Case authorizationCodeSchema.Fn(AuthorizationCode.Fields.BillingAccountGUID), _
                                            authorizationCodeSchema.Fn(AuthorizationCode.Fields.SubscriberGUID), _
                                            authorizationCodeSchema.Fn(AuthorizationCode.Fields.SwitchCORGuid), _
                                            authorizationCodeSchema.Fn(AuthorizationCode.Fields.SwitchCOSGuid), _
                                            authorizationCodeSchema.Fn(AuthorizationCode.Fields.SwitchGUID), _
                                            authorizationCodeSchema.Fn(AuthorizationCode.Fields.Sent_To_Switch), _
                                            authorizationCodeSchema.Fn(AuthorizationCode.Fields.Withdraw_From_Switch)
                                        bIsOK = False
                                    Case Else
                                        bIsOK = True
                                End Select
                            End If
                            ' Whatever the per-key rule decided, any column whose name starts with
                            ' "Convert", in any letter case, is excluded.
                            If colDetailKey.ColumnName.StartsWith("Convert", StringComparison.OrdinalIgnoreCase) Then
                                bIsOK = False
                            End If
                            If bIsOK Then
                                ' The values must follow the column order set up above: column
                                ' name, caption, the label from DisplayNameDropdown, then the
                                ' display key.
                                dtDropdown_return.Rows.Add(colDetailKey.ColumnName, colDetailKey.Caption, displayName, displayKey)
                            End If
                        End If
                    Next
                Next
                Return dtDropdown_return
            End Function ' CustomDropdown 


            ''' <summary>
            ''' In VB, Nothing compared with String.Empty using = counts as equal. When
            ''' alternateName is left out, the column therefore takes the field's NameInView.
            ''' </summary>
            Private Function CreateDataColumnFromDbField(ByVal fld As DBField, Optional ByVal alternateName As String = Nothing) As DataColumn
                If alternateName = String.Empty Then
                    Return New DataColumn(fld.NameInView, fld.DataType)
                End If
                Return New DataColumn(alternateName, fld.DataType)
            End Function


        End Class
#End Region

        ''' <summary>
        ''' The member names, through ToString, are the column names used by GetFields and by the
        ''' indexer.
        ''' </summary>
        Public Enum Fields
            GUID
            PackageGUID
            Sort_Position
            Display_Name
            Field_Name
            Custom_Field_Name
            Availability
            WorkFlowCustomFieldGUID
            Textbox_Lines
            Required_Field
            Help_Text
            ConfigPackageGUID
            Category
            Sequence
            CustomFieldLabel
            FieldType
            Configuration_Package_Guid
        End Enum

        ''' <summary>
        ''' The values of the Visibility column: 0 gives an editable field and any other shown value a
        ''' read-only one; Hidden (2, the hidden state of BaseDisplayCustomization.Visibility) is not shown.
        ''' </summary>
        Public Enum Availability As Byte
            Hidden = 2
        End Enum
    End Class


End Namespace
