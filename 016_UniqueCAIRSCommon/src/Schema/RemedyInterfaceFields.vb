' Defines the schema for a table that maps each field of a Remedy web-service call to a CAIRS work
' order field, a workflow custom field, a static value or a lookup list, one row per mapping under
' a parent RemedyInterface row. The column collection is built on first read of DBFields and
' cached in m_DbFields, and the indexer and Fn resolve columns by enum member name. Constraints
' make GUID unique, make each InterfaceGUID, Cairs_Field_Name and Remedy_Field_Name triple unique,
' and tie InterfaceGUID to RemedyInterface with cascading rules. Three nested dropdown managers
' fill the three dropdown columns on demand from model state, each into a single string-valued
' table.
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.Framework.SystemSetting
Imports Unique.Meta.DBSchema
Imports System.Data.Common
Imports Unique.CUtil
Imports Unique.CoreBase.Root


Namespace Schema
Partial Public Class RemedyInterfaceFields : Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Builds a new properties object on every call, with this table's name registered as its only
    ''' action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim _metaProps As New MetaSchemaProperties
        _metaProps.ActionClass.Add(TblName)
        Return _metaProps
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#Region " Fields "

    ''' <summary>
    ''' Member names double as column names, because GetFields, Fn and the indexer all use ToString,
    ''' so renaming a member renames the column.
    ''' </summary>
    Public Enum Fields
        GUID
        InterfaceGUID
        Remedy_Field_Name ' Remedy Field
        Cairs_Field_Name 'WO/TT Workflow Fields
        Static_Value
        Work_Flow_Custom_Field
        Lookup_List
    End Enum

    ''' <summary>
    ''' Stays Nothing until DBFields is first read, then holds the collection returned by GetFields.
    ''' </summary>
    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Rebuilds the whole collection and overwrites m_DbFields; DBFields calls it only while the
    ''' cache is empty.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Guid))
        m_DbFields.Add(New DBField(Me.TableName, Fields.InterfaceGUID.ToString(), True, GetType(System.Guid), , DbFieldDefault.EmptyString, , , , ""))

        ' The three columns flagged CustomDropDown get their choices from the nested managers
        ' below rather than from a fixed list.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Remedy_Field_Name.ToString, False, GetType(System.String), 255, DbFieldDefault.EmptyString, , , , "Remedy Field loaded from Remedy from selected RemedyInterface.Remedy_Method", False, New RemedyFieldNameDropdownManager) With {.CustomDropDown = True})
        m_DbFields.Add(New DBField(Me.TableName, Fields.Cairs_Field_Name.ToString, False, GetType(System.String), 255, DbFieldDefault.EmptyString, , , , "WO/TT fields from WorkOrderMain which are associated to the selected remedy field.", False, New WOrderFieldNameDropdownManager) With {.CustomDropDown = True})
        m_DbFields.Add(New DBField(Me.TableName, Fields.Work_Flow_Custom_Field.ToString, False, GetType(System.String), 255, DbFieldDefault.EmptyString, , , , "Custom WO/TT work flow fields that are associated to the selected remedy field.", False, New WFlowDropdownManager) With {.CustomDropDown = True})
        m_DbFields.Add(New DBField(Me.TableName, Fields.Static_Value.ToString, False, GetType(System.String), 255, DbFieldDefault.EmptyString, , , , "Default Value to populated related Remedy or Cairs field."))
        ' Stored as one string, for example "Assigned|Open,Resolved|Closed" holds two pairs, each
        ' with the Remedy value before the bar and the CAIRS value after it.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Lookup_List.ToString, False, GetType(System.String), 255, DbFieldDefault.EmptyString, , , , "Lookup list to help translate values to and from Cairs to Remedy. List items separated by ',' and Remedy|Cairs values separated by '|'"))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Lazy: the first read builds the collection, and later reads return the same cached instance.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Because the mapping columns default to an empty string, two rows under one interface with
    ''' the same Remedy field and both Cairs_Field_Name values left empty break the second
    ''' constraint.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
        New String() {Fn(Fields.GUID, False)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
        New String() {Fn(Fields.InterfaceGUID, False), _
                      Fn(Fields.Cairs_Field_Name, False), Fn(Fields.Remedy_Field_Name, False)})
    End Sub
    ''' <summary>
    ''' Both rule arguments are Cascade, so changes to the parent RemedyInterface row carry through
    ''' to its mapping rows in the DataSet.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'Resolves <Authority>.<TableDependant>.<ColumnDependant>
        RemedyInterface.RelateToGuid(dsNew, TableName, _
        Fn(Fields.InterfaceGUID, False), Rule.Cascade, Rule.Cascade)

    End Sub
    ''' <summary>
    ''' Intentionally empty; the unique constraints above are the only keys this table declares.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
    ''' <summary>
    ''' Default property, so schema(Fields.Static_Value) returns the DBField whose name is
    ''' "Static_Value".
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.GUID) gives "GUID", while Fn(Fields.GUID, True) gives the table name followed by
    ''' ".GUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, _
        Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sFn As String = WhichField.ToString
            If IncludeTableInName Then
                sFn = Me.TableName & "." & sFn
            End If
            Return sFn
        End Get
    End Property

#End Region

    Public ReadOnly Property Description As String
        Get
            Return "Enter table description"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Lists parameter names of the Remedy web-service method currently selected on the parent
    ''' interface.
    ''' </summary>
    Public Class RemedyFieldNameDropdownManager : Inherits DBField.DropdownManagerClass

        ''' <summary>
        ''' Marking the dropdown custom and not preloaded makes CustomDropdown run each time,
        ''' against the current model state.
        ''' </summary>
        Public Sub New()
            m_hasCustomDropdown = True
            Me.DropDownIsPreloaded = False
        End Sub

        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
            ' The dropdown table's name comes from the column being edited, and its rows hold one
            ' string used as both value and display text.
            Dim dropdownTableName As String = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
            Dim cls As New DropdownTableStandard(dropdownTableName, GetType(String))
            Dim tbl = GetDataTableFromSchema(cls)

            ' The selected method is read from model state under RemedyInterface's Remedy_Method
            ' key; if it is absent, no rows are added.
            Dim interfaceAndMethod As Framework.SystemSetting.Remedy.WebServiceCall = CType(dropArgs.ModelState.HashTable(RemedyInterface.Fields.Remedy_Method.ToString), Framework.SystemSetting.Remedy.WebServiceCall)

            ' Extra return-parameter names stored under "ListOfSomeType"; this list must be
            ' present whenever a method is set, since it is looped over without a null check.
            Dim listOfReturnParameters As List(Of String) = CType(dropArgs.ModelState.HashTable("ListOfSomeType"), List(Of String))
            Dim guid = GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable("GUID"))
            Dim rmSchema As New DTO.Table.RemedyInterfaceFields.SchemaName

            ' For any action other than the list action, the empty table is returned.
            If dropArgs.ModelState.ActionKey = "RemedyInterfaceFields.LIST" Then

                Dim mgr As IDAOManager = DAOFactory.CreateGeneralDAOManager
                Dim command As ICommandBuilder = mgr.CreateCommandBuilder()

                If Not (interfaceAndMethod Is Nothing) Then

                    ' Rows are appended in this order: input parameters, then output parameters,
                    ' then the extra return names, each name serving as both value and text.
                    For Each fieldName As KeyValuePair(Of String, String) In interfaceAndMethod.InputParameters
                        cls.AddToTable(tbl, fieldName.Key, fieldName.Key)
                    Next fieldName

                    For Each fieldName As KeyValuePair(Of String, String) In interfaceAndMethod.OutputParameters
                        cls.AddToTable(tbl, fieldName.Key, fieldName.Key)
                    Next fieldName

                    For Each fieldName As String In listOfReturnParameters
                        cls.AddToTable(tbl, fieldName, fieldName)
                    Next fieldName
                End If

            End If


            Return tbl


        End Function
    End Class

    ''' <summary>
    ''' Lists WorkOrderMain columns by their customized captions, sorted by caption.
    ''' </summary>
    Public Class WOrderFieldNameDropdownManager : Inherits DBField.DropdownManagerClass

        Public Sub New()
            m_hasCustomDropdown = True
            Me.DropDownIsPreloaded = False
        End Sub

        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
            Dim dropdownTableName As String = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
            Dim cls As New DropdownTableStandard(dropdownTableName, GetType(String))
            Dim tbl = GetDataTableFromSchema(cls)

            Dim dictSorted As New SortedDictionary(Of String, DBField)

            Dim Wo As New WorkOrderMain

            ' The caption resolver is shared by every field and disposed once the loop ends.
            Using cmdCustomName As New Framework.FieldCustomization.Data.ResolveFieldCustomizationCommand

                For Each fieldItem As DBField In Wo.DBFields
                    ' Guid-typed columns are key columns and are skipped, except SiteGUID, which
                    ' is kept and shown as "Site Name".
                    If fieldItem.DataType Is GetType(System.Guid) AndAlso fieldItem.PermName <> "SiteGUID" Then
                        Continue For
                    End If
                    CustomDropdown_AddField(cmdCustomName, dictSorted, Wo, fieldItem)
                Next fieldItem

            End Using


            ' SortedDictionary enumerates by key, so rows come out ordered by caption and then by
            ' permanent name.
            For Each kvp As KeyValuePair(Of String, DBField) In dictSorted
                ' Only when the resolved caption is still literally "SiteGUID" is it replaced by
                ' "Site Name"; a customized caption is shown as it is.
                If kvp.Value.CustomName = "SiteGUID" Then
                    cls.AddToTable(tbl, kvp.Value.PermName, "Site Name")
                Else
                    cls.AddToTable(tbl, kvp.Value.PermName, kvp.Value.CustomName)
                End If

            Next

            Return tbl

        End Function

        Private Sub CustomDropdown_AddField(ByVal cmdCustomName As Framework.FieldCustomization.Data.ResolveFieldCustomizationCommand, _
                                            dictSorted As SortedDictionary(Of String, DBField), _
                                            sch As IClsDatabaseSchema, _
                                            fieldItem As DBField)

            ' Overwrites CustomName on the field object of the local WorkOrderMain instance, so
            ' the sort key and the display text both use the resolved caption.
            fieldItem.CustomName = cmdCustomName.LoadCaption(fieldItem.TableName, fieldItem.PermName)

            ' Key is table name, "-", caption, ":", permanent name, for example
            ' "T-Priority:Prio_Code"; the permanent name keeps two fields that share a caption
            ' from colliding, since Add throws on a duplicate key.
            dictSorted.Add(CType(sch, IClsDataDefinition).TableOrViewName & "-" & fieldItem.CustomName & ":" & fieldItem.PermName, fieldItem)
        End Sub
    End Class
    ''' <summary>
    ''' Lists the custom field names of a workflow, found either from the workflow chosen in model
    ''' state or from the saved RemedyInterface row.
    ''' </summary>
    Public Class WFlowDropdownManager : Inherits DBField.DropdownManagerClass

        Public Sub New()
            m_hasCustomDropdown = True
            Me.DropDownIsPreloaded = False
        End Sub
        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
            Dim dropdownTableName As String = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
            Dim cls As New Utility.DropdownTableStandard(dropdownTableName, GetType(String))
            Dim tbl = GetDataTableFromSchema(cls)

            Dim wfCustomFieldDesc As System.String


            ' When this resolves to Guid.Empty, the workflow is found instead by joining through
            ' the RemedyInterface row whose GUID is in model state.
            Dim wfGuid = GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(RemedyInterface.Fields.WorkFlowGUID.ToString))
            Dim myGuid = GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable("GUID"))
            Dim wfwca As New DTO.Table.WorkFlowWorkCenterAssociation.SchemaName
            Dim wfc As New DTO.Table.WorkFlowCustomField.SchemaName
            Dim wff As New DTO.Table.WorkFlowFieldAssociation.SchemaName
            Dim wfm As New DTO.Table.WorkFlowMain.SchemaName
            Dim rm As New DTO.Table.RemedyInterface.SchemaName

            If dropArgs.ModelState.ActionKey = "RemedyInterfaceFields.LIST" Then
                ' Used only for GROUP BY; grouping on workflow and field name collapses a field
                ' name repeated across several work center associations.
                Dim selectList As New List(Of DAODataCommand.ISelectField)

                selectList.Add(DAODataCommand.SelectField.CreateMatching(wfwca.FnWorkFlowGUID(True)))
                selectList.Add(DAODataCommand.SelectField.CreateMatching(wfc.FnFieldName(True)))

                Dim mgr As IDAOManager = DAOFactory.CreateGeneralDAOManager()
                Dim cmd As ICommandBuilder = mgr.CreateCommandBuilder
                If wfGuid = System.Guid.Empty Then
                    cmd.AddSelectClause()
                    cmd.AddRawSQLText(String.Format("{0}", wfc.FnFieldName(True)))
                    cmd.AddFromClause()
                    cmd.AddInnerJoin(wff.TableOrViewName, wff.FnWorkFlowCustomFieldGUID(), wfc.TableOrViewName, wfc.FnGUID(), True)
                    cmd.AddInnerJoin(wff.TableOrViewName, wff.FnWorkFlowWorkCenterAssocGUID(), wfwca.TableOrViewName, wfwca.FnGUID())
                    cmd.AddInnerJoin(wfwca.TableOrViewName, wfwca.FnWorkFlowGUID(), wfm.TableOrViewName, wfm.FnGUID())
                    ' The extra join to RemedyInterface lets the filter on the interface's own
                    ' GUID pick the workflow.
                    cmd.AddInnerJoin(wfm.TableOrViewName, wfm.FnGUID(), rm.TableOrViewName, rm.FnWorkFlowGUID())
                    cmd.AddWhereClause()
                    cmd.AddSQLExpression(rm.FnGUID(True), "=", myGuid, DbType.Guid)
                    cmd.AddGroupByClauseWithFieldList(selectList)
                    cmd.AddOrderByClause()
                    cmd.AddRawSQLText(wfc.FnFieldName)
                Else

                    cmd.AddSelectClause()
                    cmd.AddRawSQLText(String.Format("{0}", wfc.FnFieldName(True)))

                    cmd.AddFromClause()
                    cmd.AddInnerJoin(wff.TableOrViewName, wff.FnWorkFlowCustomFieldGUID(), wfc.TableOrViewName, wfc.FnGUID(), True)
                    cmd.AddInnerJoin(wff.TableOrViewName, wff.FnWorkFlowWorkCenterAssocGUID(), wfwca.TableOrViewName, wfwca.FnGUID())
                    cmd.AddInnerJoin(wfwca.TableOrViewName, wfwca.FnWorkFlowGUID(), wfm.TableOrViewName, wfm.FnGUID())

                    cmd.AddWhereClause()
                    ' Here no RemedyInterface join is needed, because the workflow GUID from model
                    ' state filters WorkFlowMain directly.
                    cmd.AddSQLExpression(wfm.FnGUID(True), "=", wfGuid, DbType.Guid)
                    cmd.AddGroupByClauseWithFieldList(selectList)
                    cmd.AddOrderByClause()
                    cmd.AddRawSQLText(wfc.FnFieldName)
                End If


                ' The nested Using blocks dispose the reader and command even on the early return
                ' when there are no rows.
                Using dbCmd As DbCommand = cmd.BuildDbCommand
                    Using dr As DbDataReader = mgr.ExecutionManager.ExecuteReader(dbCmd)
                        If dr.HasRows = False Then
                            Return tbl
                        End If

                        ' The ordinal is looked up once before the loop, by the unqualified field
                        ' name.
                        Dim customFieldNameOrd As Integer = dr.GetOrdinal((wfc.FnFieldName))

                        Do While dr.Read()
                            ' DirectCast requires a non-null string; a NULL field name in the
                            ' database would raise an InvalidCastException here.
                            wfCustomFieldDesc = DirectCast(dr.GetValue(customFieldNameOrd), System.String)
                            cls.AddToTable(tbl, wfCustomFieldDesc, wfCustomFieldDesc)
                        Loop

                    End Using
                End Using
            End If

            ' Reached with an empty table whenever the action key is not the list action.
            Return tbl

        End Function
    End Class


End Class
End Namespace
