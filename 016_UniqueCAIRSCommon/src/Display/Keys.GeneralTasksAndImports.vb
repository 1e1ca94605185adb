' Defines display keys and schema setup for general tasks, their types, statuses, notes and order
' lists, for import projects with their field and dependency associations, and for configuration
' packages, each as a nested class of Keys deriving from DisplayClassBase. Every key is the
' class's ClassName joined to a suffix such as ".List" or ".InsertUpdate". The same constant
' drives both the Select Case that picks a display item and the one that fills a display schema.
' The general-task classes map keys to display item objects in GetDisplayItemClass and leave
' schema filling to FillDisplaySchemaDefault. The import and configuration classes build the
' schema themselves: they set SourceSchema, pass each field to Keys.Fill__SingleField with a
' read-only and a visibility setting, then name the display table.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization
Imports Unique.CAIRS.Common.Schema.View

Namespace Display
    Partial Public Class Keys

#Region "Task (General Task) Classes"

        Partial Public Class GeneralTask
            Inherits DisplayClassBase

#Region "DisplayItem Keys"
            ' ---------------------------------------------------------------------------------
            ' Here, define your own display items
            ' ---------------------------------------------------------------------------------
            Friend Const ClassName As String = "GeneralTask"

            ''' <summary>
            ''' Keys are built by concatenation, so this one is "GeneralTask.List". Renaming
            ''' ClassName changes every key of the class at once, and any caller holding the old
            ''' string would no longer match.
            ''' </summary>
            Public Const List As String = ClassName + ".List"
            Public Const InsertUpdate As String = ClassName + ".InsertUpdate"
            ''' <summary>
            ''' Evaluates to "GeneralTask.List.WithAccount", a dotted extension of List; Select Case
            ''' compares whole strings, so it never matches the List case.
            ''' </summary>
            Public Const ListWithAccount As String = ClassName + ".List.WithAccount"
            ''' <summary>
            ''' Holds exactly the same string as ListWithAccount. Passing either constant to
            ''' GetDisplayItemClass therefore reaches the ListWithAccount case and returns a
            ''' DisplayListWithAccount.
            ''' </summary>
            Public Const ListByAccount As String = ClassName + ".List.WithAccount"
            Public Const WorkOrderSelect As String = ClassName + ".WorkOrderSelect"
#End Region

            ''' <summary>
            ''' Every class in this file returns an empty description; only DisplayClassName and
            ''' FriendlyName carry a name.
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
            ''' No key-specific work happens here; the whole schema comes from the base
            ''' FillDisplaySchemaDefault for whatever key is passed.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' Returns DisplayClassName, which is ClassName, so the friendly name of this class is
            ''' "GeneralTask".
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property


            ''' <summary>
            ''' Maps a display key to a new display item object. A fresh instance is created on
            ''' every call, so callers never share one. Any key not listed here, including keys of
            ''' other classes, is handed to the base implementation unchanged.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate()
                    Case WorkOrderSelect
                        Return New DisplayWorkOrderSelect()
                    ' Matches both ListWithAccount and ListByAccount, since the two constants hold
                    ' the same string.
                    Case ListWithAccount
                        Return New DisplayListWithAccount()
                    Case Else
                        ' Delegates to DisplayClassBase, so how an unknown key is treated is
                        ' decided there and not in this class.
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class GeneralTaskType
            Inherits DisplayClassBase

#Region "DisplayItem Keys"
            ' ---------------------------------------------------------------------------------
            ' Here, define your own display items
            ' ---------------------------------------------------------------------------------
            Friend Const ClassName As String = "GeneralTaskType"

            ''' <summary>
            ''' Evaluates to "GeneralTaskType.List". The List constants of the different classes
            ''' never collide because each begins with its own ClassName.
            ''' </summary>
            Public Const List As String = ClassName + ".List"
            Public Const InsertUpdate As String = ClassName + ".InsertUpdate"
#End Region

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
            ''' Like GeneralTask, leaves the whole schema to FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only List and InsertUpdate have display items of their own; every other key goes to
            ''' the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class GeneralTaskStatus
            Inherits DisplayClassBase

#Region "DisplayItem Keys"
            ' ---------------------------------------------------------------------------------
            ' Here, define your own display items
            ' ---------------------------------------------------------------------------------
            Friend Const ClassName As String = "GeneralTaskStatus"

            ''' <summary>
            ''' Evaluates to "GeneralTaskStatus.List".
            ''' </summary>
            Public Const List As String = ClassName + ".List"
            Public Const InsertUpdate As String = ClassName + ".InsertUpdate"
#End Region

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
            ''' The schema comes from FillDisplaySchemaDefault for every key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Same two-key mapping as GeneralTaskType, with the base class handling everything
            ''' else.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class GeneralTaskNotes
            Inherits DisplayClassBase

#Region "DisplayItem Keys"
            ' ---------------------------------------------------------------------------------
            ' Here, define your own display items
            ' ---------------------------------------------------------------------------------
            Friend Const ClassName As String = "GeneralTaskNotes"

            ''' <summary>
            ''' Evaluates to "GeneralTaskNotes.List.FromMenu". This is the only key the class
            ''' defines, and it has no plain List key.
            ''' </summary>
            Public Const MenuList As String = ClassName + ".List.FromMenu"
#End Region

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' A DisplayMenuList is returned only for MenuList; every other key, including
            ''' "GeneralTaskNotes.List", goes to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case MenuList
                        Return New DisplayMenuList()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class GeneralTaskOrderList
            Inherits DisplayClassBase

#Region "DisplayItem Keys"
            ' ---------------------------------------------------------------------------------
            ' Here, define your own display items
            ' ---------------------------------------------------------------------------------
            Friend Const ClassName As String = "GeneralTaskOrderList"

            ''' <summary>
            ''' Evaluates to "GeneralTaskOrderList.List"; ListSingleTask extends it to
            ''' "GeneralTaskOrderList.List.SingleTask".
            ''' </summary>
            Public Const List As String = ClassName + ".List"
            Public Const ListSingleTask As String = ClassName + ".List.SingleTask"
#End Region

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Two keys map to their own display items here; others go to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case ListSingleTask
                        Return New DisplayListSingleTask()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

#End Region

#Region "Import Classes"

        ''' <summary>
        ''' Unlike the task classes, builds its display schema field by field from the ImportProject
        ''' schema rather than using the default filler.
        ''' </summary>
        Public Class Import
            Inherits DisplayClassBase

#Region "DisplayItem Keys"
            ' ---------------------------------------------------------------------------------
            ' Here, define your own display items
            ' ---------------------------------------------------------------------------------
            Friend Const ClassName As String = "Import"

            Public Const List As String = ClassName + ".List"
            Public Const InsertUpdate As String = ClassName + ".InsertUpdate"
#End Region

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
            ''' All schema work is routed through the private Fill_Import dispatcher.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_Import(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Chooses the filler by key. SourceSchema is set to a new ImportProject before the
            ''' filler runs, so the schema the display reads from is in place before any field rows
            ''' are added. A key other than List or InsertUpdate, such as "Import.Delete", ends in
            ''' ThrowDisplayItemClassNotFoundException and fills nothing.
            ''' </summary>
            Private Sub Fill_Import(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Select Case displayKey
                    Case List
                        displaySchema.SourceSchema = New Schema.ImportProject
                        Me.Fill_Import_List(displaySchema, displayKey)
                    Case InsertUpdate
                        displaySchema.SourceSchema = New Schema.ImportProject
                        Me.Fill_Import_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Builds the list layout from a separate ImportProject instance, using only that
            ''' instance's fields and its TableName. Every field is read-only for existing records.
            ''' The GUID is added but hidden, while the project name, action, description,
            ''' connection string and query are visible.
            ''' </summary>
            Private Sub Fill_Import_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim impProj As New Schema.ImportProject
                ' The GUID is included even though it is hidden, so the record key stays in the
                ' display table alongside the visible columns.
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, impProj(Schema.ImportProject.Fields.GUID), IsReadonly.ForExistingRecords, impProj.TableName, Visibility.FalseValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, impProj(Schema.ImportProject.Fields.ProjectName), IsReadonly.ForExistingRecords, impProj.TableName, Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, impProj(Schema.ImportProject.Fields.[Action]), IsReadonly.ForExistingRecords, impProj.TableName, Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, impProj(Schema.ImportProject.Fields.Description), IsReadonly.ForExistingRecords, impProj.TableName, Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, impProj(Schema.ImportProject.Fields.ConnString), IsReadonly.ForExistingRecords, impProj.TableName, Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, impProj(Schema.ImportProject.Fields.Query), IsReadonly.ForExistingRecords, impProj.TableName, Visibility.TrueValue)

                ' The display table name is set only after all fields are added, and it matches
                ' the table name passed with each field.
                displaySchema.DisplayTable.TableName = impProj.TableName
            End Sub

            ''' <summary>
            ''' Adds every field of ImportProject for the insert/update form. The only rule applied
            ''' is the permanent name: the field named "GUID" is marked read-only and hidden, and
            ''' every other field is editable and visible.
            ''' </summary>
            Private Sub Fill_Import_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim impProj As New Schema.ImportProject
                For Each field As Unique.Utilities.DBField In impProj.DBFields

                    ' The two conversions take opposite tests. For "GUID", read-only gets True and
                    ' visibility gets False; for a field like ProjectName, read-only gets False
                    ' and visibility gets True. The comparison is a plain string equality on
                    ' PermName, so a field named "Guid" in a different case would not count as the
                    ' key.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), impProj.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = impProj.TableName
            End Sub

            ''' <summary>
            ''' Returns Nothing for every key, so callers get no display item object from this
            ''' class; its displays are described only through FillDisplaySchema.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Return Nothing
            End Function
        End Class
#End Region
#Region "ImportFieldAssociation"
        ''' <summary>
        ''' Follows the same pattern as Import, but the source schema is ImportFieldAssoc. It does
        ''' not override GetDisplayItemClass here, so display item lookup falls to DisplayClassBase.
        ''' </summary>
        Public Class ImportFieldAssociation
            Inherits DisplayClassBase

#Region "DisplayItem Keys"
            ' ---------------------------------------------------------------------------------
            ' Here, define your own display items
            ' ---------------------------------------------------------------------------------
            Friend Const ClassName As String = "ImportFieldAssociation"

            Public Const List As String = ClassName + ".List"
            Public Const InsertUpdate As String = ClassName + ".InsertUpdate"
#End Region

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
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_Import(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Sets SourceSchema to a new ImportFieldAssoc for both known keys before calling the
            ''' matching filler. Any other key goes to ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_Import(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Select Case displayKey
                    Case List
                        displaySchema.SourceSchema = New Schema.ImportFieldAssoc
                        Me.Fill_ImportFieldAssociation_List(displaySchema, displayKey)
                    Case InsertUpdate
                        displaySchema.SourceSchema = New Schema.ImportFieldAssoc
                        Me.Fill_ImportFieldAssociation_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub
            ''' <summary>
            ''' Lists the association's fields as read-only for existing records. Both the
            ''' association GUID and the owning import project's GUID are hidden; the destination
            ''' field, source field and default value are shown.
            ''' </summary>
            Private Sub Fill_ImportFieldAssociation_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim FieldAssoc As New Schema.ImportFieldAssoc
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, FieldAssoc(Schema.ImportFieldAssoc.Fields.GUID), IsReadonly.ForExistingRecords, FieldAssoc.TableName, Visibility.FalseValue)
                ' ImportProjGUID links the association to its import project. It is kept in the
                ' table but hidden, like the row's own GUID.
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, FieldAssoc(Schema.ImportFieldAssoc.Fields.ImportProjGUID), IsReadonly.ForExistingRecords, FieldAssoc.TableName, Visibility.FalseValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, FieldAssoc(Schema.ImportFieldAssoc.Fields.DestField), IsReadonly.ForExistingRecords, FieldAssoc.TableName, Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, FieldAssoc(Schema.ImportFieldAssoc.Fields.SrcField), IsReadonly.ForExistingRecords, FieldAssoc.TableName, Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, FieldAssoc(Schema.ImportFieldAssoc.Fields.DefaultValue), IsReadonly.ForExistingRecords, FieldAssoc.TableName, Visibility.TrueValue)
                displaySchema.DisplayTable.TableName = FieldAssoc.TableName

            End Sub

            ''' <summary>
            ''' Same rule as the Import insert/update form: each field of ImportFieldAssoc is added,
            ''' and only the one whose PermName is "GUID" is read-only and hidden. ImportProjGUID is
            ''' therefore editable and visible on this form even though the list hides it.
            ''' </summary>
            Private Sub Fill_ImportFieldAssociation_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim FieldAssoc As New Schema.ImportFieldAssoc
                For Each field As Unique.Utilities.DBField In FieldAssoc.DBFields

                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), FieldAssoc.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = FieldAssoc.TableName

            End Sub

        End Class
#End Region
#Region "ImportDependencyAssociation"
        ''' <summary>
        ''' Mirrors ImportFieldAssociation over the ImportDependencyAssoc schema. Its list has no
        ''' default-value column.
        ''' </summary>
        Public Class ImportDependencyAssociation
            Inherits DisplayClassBase

#Region "DisplayItem Keys"
            ' ---------------------------------------------------------------------------------
            ' Here, define your own display items
            ' ---------------------------------------------------------------------------------
            Friend Const ClassName As String = "ImportDependencyAssociation"

            Public Const List As String = ClassName + ".List"
            Public Const InsertUpdate As String = ClassName + ".InsertUpdate"
#End Region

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
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_Import(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Both known keys install a new ImportDependencyAssoc as SourceSchema before their
            ''' filler runs; other keys reach ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_Import(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Select Case displayKey
                    Case List
                        displaySchema.SourceSchema = New Schema.ImportDependencyAssoc
                        Me.Fill_ImportDependencyAssociation_List(displaySchema, displayKey)
                    Case InsertUpdate
                        displaySchema.SourceSchema = New Schema.ImportDependencyAssoc
                        Me.Fill_ImportDependencyAssociation_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Adds four fields, all read-only for existing records. The two GUIDs are hidden and
            ''' DestField and SrcField are visible. The local is named FieldAssoc but holds an
            ''' ImportDependencyAssoc.
            ''' </summary>
            Private Sub Fill_ImportDependencyAssociation_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim FieldAssoc As New Schema.ImportDependencyAssoc
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, FieldAssoc(Schema.ImportDependencyAssoc.Fields.GUID), IsReadonly.ForExistingRecords, FieldAssoc.TableName, Visibility.FalseValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, FieldAssoc(Schema.ImportDependencyAssoc.Fields.ImportProjGUID), IsReadonly.ForExistingRecords, FieldAssoc.TableName, Visibility.FalseValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, FieldAssoc(Schema.ImportDependencyAssoc.Fields.DestField), IsReadonly.ForExistingRecords, FieldAssoc.TableName, Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, FieldAssoc(Schema.ImportDependencyAssoc.Fields.SrcField), IsReadonly.ForExistingRecords, FieldAssoc.TableName, Visibility.TrueValue)
                displaySchema.DisplayTable.TableName = FieldAssoc.TableName

            End Sub

            ''' <summary>
            ''' Every ImportDependencyAssoc field is added, with only the "GUID" field made
            ''' read-only and hidden.
            ''' </summary>
            Private Sub Fill_ImportDependencyAssociation_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim FieldAssoc As New Schema.ImportDependencyAssoc
                For Each field As Unique.Utilities.DBField In FieldAssoc.DBFields

                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), FieldAssoc.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = FieldAssoc.TableName

            End Sub


        End Class

#End Region

#Region "Config Package"

        ''' <summary>
        ''' Serves an insert/update form from the ConfigurationPackage table schema and a list from
        ''' the ConfigurationPackageList view.
        ''' </summary>
        Public Class ConfigurationPackage
            Inherits DisplayClassBase

#Region "Display Keys"
            Friend Const ClassName As String = "ConfigurationPackage"

            Public Const InsertUpdate As String = ClassName + ".InsertUpdate"
            Public Const List As String = ClassName + ".List"
#End Region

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
            ''' All work goes through Fill_ConfigurationPackage, which handles both keys.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_ConfigurationPackage(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_ConfigurationPackage(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)

                ' SourceSchema is set before the key is even checked, so an unknown key still
                ' leaves a ConfigurationPackage schema assigned before the throw. For List,
                ' Fill_ConfigurationPackage_List replaces this value with the view schema.
                displaySchema.SourceSchema = New Schema.ConfigurationPackage

                ' Keys are tested in the order InsertUpdate, then List; the two strings differ, so
                ' the order does not change which filler runs.
                Select Case displayKey

                    Case InsertUpdate
                        Fill_ConfigurationPackage_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Me.Fill_ConfigurationPackage_List(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Each table field is added with read-only and visibility decided by whether its
            ''' PermName is "GUID"; isGuid is computed once and used for both.
            ''' </summary>
            Private Sub Fill_ConfigurationPackage_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim configPkg As New Schema.ConfigurationPackage

                For Each field As Unique.Utilities.DBField In configPkg.DBFields
                    ' For the "GUID" field isGuid is True, giving read-only True and visible
                    ' False; every other field gets read-only False and visible True.
                    Dim isGuid As Boolean = (field.PermName = "GUID")
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(isGuid), configPkg.TableName, FillVisibleBooleanToEnum(Not isGuid))
                Next

                displaySchema.DisplayTable.TableName = configPkg.TableName

            End Sub
            ''' <summary>
            ''' Builds the list from the view, not the table. SourceSchema is reassigned to the view
            ''' object, so for "ConfigurationPackage.List" the table schema set by the dispatcher is
            ''' replaced. The table name passed with each field and given to the display table is
            ''' the view's ViewName.
            ''' </summary>
            Private Sub Fill_ConfigurationPackage_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim configPkgList As New View.ConfigurationPackageList
                displaySchema.SourceSchema = configPkgList
                For Each field As Unique.Utilities.DBField In configPkgList.ViewFields
                    ' Hiding here is decided by the field's data type rather than its name, so
                    ' every Guid-typed column of the view is hidden, not only one named "GUID". A
                    ' column of any other type, such as a string, stays visible.
                    Dim isGUID As Boolean = (field.DataType Is GetType(Guid))
                    ' Every view column is read-only for existing records; only visibility varies
                    ' from field to field.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, IsReadonly.ForExistingRecords, configPkgList.ViewName, FillVisibleBooleanToEnum(Not isGUID))
                Next

                ' The display table is named after the view. For List, TableName and SourceSchema
                ' therefore both point to the view, not the ConfigurationPackage table.
                displaySchema.DisplayTable.TableName = configPkgList.ViewName
            End Sub
        End Class
#End Region

#Region "Config Package Without Site/Org Filter"
        ''' <summary>
        ''' Repeats ConfigurationPackage under its own class name, differing only in the list view
        ''' it reads, ConfigurationPackageWoSiteOrgList.
        ''' </summary>
        Public Class ConfigurationPackageWoSiteOrg
            Inherits DisplayClassBase

#Region "Display Keys"
            ''' <summary>
            ''' Its keys begin with "ConfigurationPackageWoSiteOrg", for example
            ''' "ConfigurationPackageWoSiteOrg.List", so they never match the ConfigurationPackage
            ''' keys.
            ''' </summary>
            Friend Const ClassName As String = "ConfigurationPackageWoSiteOrg"

            Public Const InsertUpdate As String = ClassName + ".InsertUpdate"
            Public Const List As String = ClassName + ".List"
#End Region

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

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_ConfigurationPackage(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Same dispatch as ConfigurationPackage. The table schema is assigned first and
            ''' replaced only by the List filler, and unknown keys go to
            ''' ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_ConfigurationPackage(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)

                displaySchema.SourceSchema = New Schema.ConfigurationPackage

                Select Case displayKey

                    Case InsertUpdate
                        Fill_ConfigurationPackage_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Me.Fill_ConfigurationPackage_List(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Uses the same ConfigurationPackage table and the same GUID rule as the other class,
            ''' so the two insert/update forms are built alike.
            ''' </summary>
            Private Sub Fill_ConfigurationPackage_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim configPkg As New Schema.ConfigurationPackage
                For Each field As Unique.Utilities.DBField In configPkg.DBFields
                    Dim isGuid As Boolean = (field.PermName = "GUID")
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(isGuid), configPkg.TableName, FillVisibleBooleanToEnum(Not isGuid))
                Next
                ' The display table takes the table name, matching the table schema set in
                ' Fill_ConfigurationPackage.
                displaySchema.DisplayTable.TableName = configPkg.TableName

            End Sub
            ''' <summary>
            ''' Reads ConfigurationPackageWoSiteOrgList instead of ConfigurationPackageList, and
            ''' replaces the dispatcher's table schema with that view.
            ''' </summary>
            Private Sub Fill_ConfigurationPackage_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim configPkgList As New Schema.View.ConfigurationPackageWoSiteOrgList
                displaySchema.SourceSchema = configPkgList
                For Each field As Unique.Utilities.DBField In configPkgList.ViewFields
                    ' As in the other list, any column whose DataType is Guid is hidden, whatever
                    ' its name.
                    Dim isGUID As Boolean = (field.DataType Is GetType(Guid))
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, IsReadonly.ForExistingRecords, configPkgList.ViewName, FillVisibleBooleanToEnum(Not isGUID))
                Next

                ' The display table takes the view name, matching the SourceSchema set at the top
                ' of this method.
                displaySchema.DisplayTable.TableName = configPkgList.ViewName
            End Sub
        End Class

#End Region

#Region "Config Package Set Assoc"

        Partial Public Class ConfigurationPackageSetAssoc
            Inherits DisplayClassBase

#Region "Display Keys"
            ''' <summary>
            ''' Defines only the InsertUpdate key, "ConfigurationPackageSetAssoc.InsertUpdate";
            ''' there is no List key in this part of the class.
            ''' </summary>
            Friend Const ClassName As String = "ConfigurationPackageSetAssoc"

            Public Const InsertUpdate As String = ClassName + ".InsertUpdate"
#End Region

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
            ''' Routes every key to Fill_ConfigurationPackageSetAssoc.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_ConfigurationPackageSetAssoc(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Unlike the ConfigurationPackage dispatchers, this one sets no SourceSchema itself,
            ''' so whatever schema is used comes from
            ''' Fill_ConfigurationPackageSetAssoc_InsertUpdate. Any key other than InsertUpdate goes
            ''' to ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_ConfigurationPackageSetAssoc(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)

                Select Case displayKey
                    Case InsertUpdate
                        Fill_ConfigurationPackageSetAssoc_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

        End Class
#End Region
    End Class
End Namespace
