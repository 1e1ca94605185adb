' Defines the table of sync projects, each linking a Switch, a switch type, an optional script and
' sync settings under a project name that must be unique. GetFields builds the column list once
' and attaches foreign-key relationships and dropdown managers to some fields.
' DropDownManagerReportSwitchTypes supplies the script choices, filtered by the switch type of the
' project being edited. RelateToSwitchSyncProjectGuid and GUIDRelationship let other schema
' classes, such as SwitchSyncFieldAssociation, point at this table's GUID. GetChanges returns,
' through IClsChangedSchema, a list of column names that are not among the fields GetFields
' builds.
Imports Unique.CUtil
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.DBSchema
Namespace Schema
    Partial Public Class SwitchSyncProject : Implements IClsDatabaseSchema, IClsDataDefinition, _
        IClsChangedSchema
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Switch")
        End Function

#Region " Table Name "
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Each call starts a new collection and stores it in m_DbFields. DBFields calls this only
        ''' while m_DbFields is Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.ProjectName.ToString, True, GetType(String), _
                                       50, , , , , "Name of the switch sync project"))
            ' The relationship for SwitchGUID comes from Switch.GUIDRelationship, which is called
            ' here with Nothing.
            m_DbFields.Add(New DBField(TableName, _
                                       SwitchSyncProject.Fields.SwitchGUID.ToString, True, _
                                       GetType(Guid), _
                                       , , Switch.GUIDRelationship(Nothing), , , "Foreign key to Switch.GUID"))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchType.ToString, True, _
                                       GetType(Integer), , , , , , _
                                       "Enum indicating switch type"))
            ' ScriptGUID's relationship to SwitchScriptMain carries a LooseFilter over the
            ' SwitchType field. The dropdown manager set next also reads SwitchType to narrow the
            ' script list.
            Dim newDBF = New DBField(TableName, Fields.ScriptGUID.ToString, False, GetType(Guid), , , _
                                       SwitchScriptMain.GUIDRelationship, , , "Foreign key to SwitchScriptMain.GUID", , , ,
                                               New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.LooseFilter,
                                               {Fields.SwitchType.ToString}))
            newDBF.DropdownManager = New DropDownManagerReportSwitchTypes
            m_DbFields.Add(newDBF)
            ' Action offers the SwitchSyncAction enum through DropdownManagerForSyncAction.
            Dim nDBf As New DBField(TableName, Fields.Action.ToString, True, GetType(Integer), , , , , , _
                                       "Enum indicating action")
            nDBf.DropdownManager = DropdownManagerForSyncAction()
            m_DbFields.Add(nDBf)
            m_DbFields.Add(New DBField(TableName, Fields.AutoUpdate.ToString, True, GetType(Boolean), , , , , , _
                                       "Indicates whether or not to perform auto update"))
            m_DbFields.Add(New DBField(TableName, Fields.SingleRecordSync.ToString, False, GetType(Boolean), , , , , , _
                                       "Indicates a single record sync"))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , _
                                       "Description"))
            ' Comparison_Type and End_Of_Line_Characters are stored as Byte with a
            ' DbFieldDefault.Empty default, and each offers its DTO enum as a dropdown. A Byte
            ' holds only 0 to 255, so enum values outside that range can't be stored.
            m_DbFields.Add(New DBField(TableName, Fields.Comparison_Type.ToString, True, GetType(Byte), , _
                DbFieldDefault.Empty, , , , _
                                       "Indicates whether or not to delete numbers that are in cairs.net, but not in the switch", _
                                       p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.ComparisonType))))
            m_DbFields.Add(New DBField(TableName, Fields.End_Of_Line_Characters.ToString, True, GetType(Byte), , _
                DbFieldDefault.Empty, , , , _
                                       "Indicates whether or not to delete numbers that are in cairs.net, but not in the switch", _
                                       p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.EndOfLineCharacters))))
            m_DbFields.Add(New DBField(TableName, Fields.Use_Advanced_Sync_Options.ToString, True, GetType(Boolean), , _
                DbFieldDefault.Empty, , , , _
              "Turns on advanced sync options.  The sync options are chosen when a sync is run."))
            ' This column and the next pass only the type and description by name, leaving every
            ' other constructor argument at its default.
            m_DbFields.Add(New DBField(TableName, Fields.DataFilter.ToString, False, GetType(String), p_fieldDescription:="The filter applied to the switch report data of the sync (named by the client's sync project window; hidden for script-only projects)."))
            m_DbFields.Add(New DBField(TableName, Fields.ScriptDisplayAdvancedOptions.ToString, False, GetType(Boolean), p_fieldDescription:="Shows the advanced options of the sync script when a sync is run (named by the client's sync project window; hidden for script-only projects)."))
            Return m_DbFields
        End Function

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID and ProjectName are each unique on their own, so no two projects can share a
            ' name.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ProjectName)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both links pass Cascade and then None, the same delete-then-update order that
            ' RelateToSwitchSyncProjectGuid takes.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.None)
            SwitchScriptMain.RelateToScriptGUID(dsNew, TableName, Fn(Fields.ScriptGUID), System.Data.Rule.Cascade, System.Data.Rule.None)
        End Sub

        ''' <summary>
        ''' This table gets no indexes.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ''' <summary>
        ''' Builds the ScriptGUID dropdown list itself instead of reading it from the field
        ''' relationship.
        ''' </summary>
        Private Class DropDownManagerReportSwitchTypes : Inherits DBField.DropdownManagerClass
            Public Sub New()
                m_hasCustomDropdown = True
            End Sub
            ''' <summary>
            ''' Returns a table of public report scripts for the project's switch type, with columns
            ''' renamed ValueKEY and DataVALUE, or Nothing for the list action.
            ''' </summary>
            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
                ' The list action gets no table, so no script query runs there.
                If dropArgs.ModelState.ActionKey = "SwitchSyncProject.LIST" Then Return Nothing
                Dim tblname As String = "SwitchScriptMain"
                Dim valuefield As String = SwitchScriptMain.Fields.Script_Name.ToString
                Dim swType As Integer
                ' The switch type comes from the first source found. That is a SwitchType entry in
                ' the hash table, or else the SwitchType column of row 0 of table 0 in a stored
                ' "DataSet" entry, or else 255. The DataSet branch needs at least one table with
                ' one row, or the indexing throws.
                If dropArgs.ModelState.HashTable.Contains(SwitchSyncProject.Fields.SwitchType.ToString) Then
                    swType = IsItDBNull.GetInteger(dropArgs.ModelState.HashTable(SwitchSyncProject.Fields.SwitchType.ToString))
                ElseIf dropArgs.ModelState.HashTable.Contains("DataSet") Then
                    swType = IsItDBNull.GetInteger(CType(dropArgs.ModelState.HashTable("DataSet"), System.Data.DataSet).Tables(0).Rows(0)(SwitchSyncProject.Fields.SwitchType.ToString))
                Else
                    ' With neither source present, 255 is the value the search compares SwitchType
                    ' to.
                    swType = 255
                End If
                ' All three conditions must hold: SwitchType equals swType, Script_Category
                ' contains "Report" anywhere because the pattern has % on both ends, and IsPublic
                ' is True. For example, swType 2 matches a public type-2 script whose category is
                ' "Daily Report".
                Dim srchGrp As New Search.Group(Search.SearchOperator.[AND])
                srchGrp.AddItemToSearch(New Item(SwitchScriptMain.Fields.SwitchType.ToString, "=", swType, DbType.Int32))
                srchGrp.AddItemToSearch(New Item(SwitchScriptMain.Fields.Script_Category.ToString, " LIKE ", "%Report%", DbType.String))
                srchGrp.AddItemToSearch(New Item(SwitchScriptMain.Fields.IsPublic.ToString, "=", True, DbType.Boolean))
                ' Selects GUID and Script_Name by their enum names in brackets, giving "SELECT
                ' [GUID], [Script_Name] FROM SwitchScriptMain". The search group is passed with it
                ' to FillTablePointer.
                Dim fromClause As String = String.Format("SELECT [{0}], [{1}] FROM {2}", SwitchScriptMain.Fields.GUID.ToString, valuefield, tblname)
                'use the delegate pointer function from the schemahelper class and it will fill a datatable for us
                Dim faArgs As New DBField.DropdownManagerClass.FillTableArgs() With {.SearchGroup = srchGrp, .SelectFromClause = fromClause}
                Dim tbl As System.Data.DataTable = dropArgs.FillTablePointer(faArgs)
                'set up columns for key values expected by the model
                tbl.Columns(SwitchScriptMain.Fields.GUID.ToString).ColumnName = "ValueKEY"
                ' The renames rely on the filled table keeping the column names the query
                ' selected, and they fail if either column is missing.
                tbl.Columns(valuefield).ColumnName = "DataVALUE"
                Return tbl
            End Function
        End Class

        ''' <summary>
        ''' Adds to p_dsNew a foreign key from p_FieldToRelate in p_TableToRelate to this table's
        ''' GUID. It builds a new SwitchSyncProject only to read TableName and the unqualified GUID
        ''' name. Both tables must already be in the DataSet. Both rules default to None unless the
        ''' caller passes them.
        ''' </summary>
        Friend Shared Sub RelateToSwitchSyncProjectGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
                                                   ByVal p_FieldToRelate As String, _
                                                   Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None, _
                                                   Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
            Dim tblschema As New SwitchSyncProject
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tblschema.TableName, p_FieldToRelate, tblschema.Fn(Fields.GUID, False), DeleteRule, , UpdateRule)
        End Sub

        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tbl As New SwitchSyncProject
            ' Pairs the GUID key with ProjectName as the column listed for it.
            Return New DBField.SchemaRelationship(tbl, Fields.GUID.ToString, New String() {Fields.ProjectName.ToString})
        End Function

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, _
                                    Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Without the prefix this is PermName. With it, the result is
                ' "<TableName>.<PermName>", which is the form SQLJoin builds on.
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The value is appended as given, with no quoting, so the operator must bring its own
            ' spacing, for example " = ".
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Contains Switch Sync Projects"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                VisibleToUser = True
            End Get
        End Property
        ''' <summary>
        ''' Each call returns a new manager over SwitchSyncAction with its own empty
        ''' LstEnumExcludedValues list. Values added to one field's list therefore don't reach
        ''' another field.
        ''' </summary>
        Public Shared Function DropdownManagerForSyncAction() As DBField.DropdownManagerClass
            Dim ddm As New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SwitchSyncAction))
            ddm.LstEnumExcludedValues = New List(Of Object)
            Return ddm
        End Function

        ''' <summary>
        ''' Returns a new list on each call. It holds twelve column names, each paired with the same
        ''' date literal, and none of them is a member of Fields or a column that GetFields builds.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim schemaItemLis As New List(Of Utility.ChangeSchemaItem)
            schemaItemLis.Add(New Utility.ChangeSchemaItem("RecurrenceFrequency", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("RecurrenceWeekInterval", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("IsSunday", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("IsMonday", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("IsTuesday", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("IsWednesday", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("IsThursday", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("IsFriday", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("IsSaturday", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("RangeStartDate", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("RangeEndDate", #6/28/2009#))
            schemaItemLis.Add(New Utility.ChangeSchemaItem("NoofOccurrence", #6/28/2009#))
            Return schemaItemLis
        End Function
        ''' <summary>
        ''' TaskName, SyncType, IsSingleSetSync, Script and RevisionProcessSearch get no field from
        ''' GetFields, so DBFieldItem and Fn find no entry for them. Each other member's ToString is
        ''' the key of its field.
        ''' </summary>
        Public Enum Fields
            GUID
            ProjectName
            SwitchType
            ScriptGUID
            Action
            AutoUpdate
            SingleRecordSync
            Description
            Comparison_Type
            End_Of_Line_Characters
            Use_Advanced_Sync_Options
            SwitchGUID
            TaskName
            SyncType
            IsSingleSetSync
            Script
            RevisionProcessSearch
            ' Columns the client's sync project window (001 Frm_SwitchSyncProjectMain) names; nullable, added under the session-8 ruling.
            DataFilter
            ScriptDisplayAdvancedOptions
        End Enum
    End Class
End Namespace
