' Describes the settings table for a RemedyInterface record and supplies the runtime pick-lists
' for its method, workflow and pre/post interface fields. DBFields builds the column list through
' GetFields on first access and caches it in m_DbFields. Fn and SQLJoin turn Fields members into
' column names. The constraint and index methods look up this table in a new DataSet by TableName.
' The three nested dropdown managers read the record being edited from ModelState.HashTable under
' the "DataTable" or "DataSet" key, and they decide what to list from ModelState.ActionKey.
Imports Unique
Imports Unique.CoreBase
Imports Unique.DTO
Imports Unique.Framework
Imports Unique.Remedy
Imports Unique.Utilities

Namespace Schema
    Partial Public Class RemedyInterface
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema
        ''' <summary>
        ''' Each call builds a new MetaSchemaProperties object and adds TblName to its ActionClass
        ''' list, so callers never share one instance.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim retval As Meta.DBSchema.MetaSchemaProperties = New Meta.DBSchema.MetaSchemaProperties()
            retval.ActionClass.Add(TblName)
            Return retval
        End Function
        ''' <summary>
        ''' Exposes TblName as the table-or-view name for the interface. Every DBField in GetFields
        ''' and every DataSet table lookup in this class uses this value.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Replaces m_DbFields with a new collection, fills it and returns that same object.
        ''' Calling it again discards the cached collection. Only the members GUID through Disabled
        ''' of the Fields enum become columns here, and each column name is the member's ToString.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Random, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Interface_Name.ToString, True, GetType(String), 255, DbFieldDefault.SpaceValue, Nothing, Nothing, , "Name of the Remedy Interface"))
            m_DbFields.Add(New DBField(TableName, Fields.Username.ToString, False, GetType(String), 255, DbFieldDefault.SpaceValue, Nothing, Nothing, , "Username for authenticating the Remedy Web Service"))
            ' Password is stored as SqlBinary rather than String, with a length argument of 0 like
            ' the other non-sized fields.
            m_DbFields.Add(New DBField(TableName, Fields.Password.ToString, False, GetType(SqlTypes.SqlBinary), 0, DbFieldDefault.SpaceValue, Nothing, Nothing, , "Password for authenticating the Remedy Web Service"))
            m_DbFields.Add(New DBField(TableName, Fields.Remedy_Service_Name.ToString, True, GetType(String), 255, DbFieldDefault.SpaceValue, Nothing, Nothing, , "Remedy Web Service specified in url and soap Envelope"))
            ' Remedy_Method gets a MethodDropdownManager and the CustomDropDown flag, so its
            ' choices come from MethodDropdownManager.CustomDropdown at display time rather than
            ' from a table relationship.
            Dim remedy_method As New DBField(TableName, Fields.Remedy_Method.ToString, True, GetType(String), 255, DbFieldDefault.SpaceValue, Nothing, , , "Selected Method called for the specified Remedy Web Service. Remedy fields to associate to Cairs are pulled from this method", , New MethodDropdownManager)
            remedy_method.CustomDropDown = True

            m_DbFields.Add(remedy_method)
            ' Action_Type is stored as a Byte and edited through the ActionType enum.
            ' InterfaceDropdownManager filters on this column with DbType.Byte, and
            ' WFDropdownManager branches on the loaded ActionType.
            m_DbFields.Add(New DBField(TableName, Fields.Action_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.SpaceValue, Nothing, , , "Action Type of this Remedy Interface", , New DBField.EnumDropdownManagerClass(Of DTO.Table.RemedyInterface.ActionType)))
            ' WorkFlowGUID carries both a relationship to WorkFlowMain and a WFDropdownManager.
            ' The matching DataSet foreign key is added separately in CreateForeignKeyConstraints.
            Dim wf_guid As New DBField(TableName, Fields.WorkFlowGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.SpaceValue, WorkFlowMain.GUIDRelationship(Nothing), , , "Work Flow to be created in Cairs for the imported Ticket/Work Order", , New WFDropdownManager)
            wf_guid.CustomDropDown = True

            m_DbFields.Add(wf_guid)
            m_DbFields.Add(New DBField(TableName, Fields.Remedy_Ticket_Number_Field_Name.ToString, False, GetType(String), 0, DbFieldDefault.SpaceValue, Nothing, Nothing, , "This is the name of the Remedy Ticket/Work Order number field. ie. Incident_Number, incidentnumber..."))
            m_DbFields.Add(New DBField(TableName, Fields.Qualification.ToString, False, GetType(String), 0, DbFieldDefault.SpaceValue, Nothing, Nothing, , "Additional parameters to filter web requests going to Remedy"))
            m_DbFields.Add(New DBField(TableName, Fields.Start_Record.ToString, True, GetType(Integer), 0, DbFieldDefault.Zero, Nothing, Nothing, , "Record number to start with in Remedy web requests"))
            m_DbFields.Add(New DBField(TableName, Fields.Max_Limit.ToString, True, GetType(Integer), 0, DbFieldDefault.Two_Hundred, Nothing, Nothing, , "Max record to interact with in Remedy web requests"))
            m_DbFields.Add(New DBField(TableName, Fields.Load_From_File.ToString, True, GetType(Boolean), 0, DbFieldDefault.False, Nothing, Nothing, , "When set to true, this will load up WSDL Template File and Pseudo Response File for setup and testing"))
            m_DbFields.Add(New DBField(TableName, Fields.WSDL_Template_Client_Path_and_File.ToString, False, GetType(String), 0, DbFieldDefault.SpaceValue, Nothing, , , "XML file created from WSDL results, used for creating template. Should be located on the client under system setting 'Base Debug Path' folder location"))
            m_DbFields.Add(New DBField(TableName, Fields.Pseudo_Response_CES_File.ToString, False, GetType(String), 0, DbFieldDefault.SpaceValue, Nothing, , , "XML file created from Remedy Interface results, used to test adding of TT/WO into Cairs from file"))
            m_DbFields.Add(New DBField(TableName, Fields.Debug_Log.ToString, True, GetType(Boolean), 0, DbFieldDefault.False, Nothing, Nothing, , "When set to true, we will log the SOAP envelope from the Remedy Interface whether or not Load from File is set to True (from file) or False (from server)"))
            m_DbFields.Add(New DBField(TableName, Fields.Run_Interval.ToString, True, GetType(Integer), 0, DbFieldDefault.False, Nothing, Nothing, , "In Minutes how often interface should run. '0' interval will not run as a service even if interface is enabled. This is what controls the running of each individual Remedy Interface thread after kicked off by CES"))
            m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(String), 0, DbFieldDefault.SpaceValue, Nothing, , , "User notes for Interface"))

            ' Pre_Remedy_Service_GUID and Post_Remedy_Service_GUID point back into this same table
            ' through GUIDRelationship. The custom captions keep the two self-references apart
            ' when they are displayed. Both fields use InterfaceDropdownManager for their choices.
            Dim pre_remedy_cust_drop As New DBField(TableName, Fields.Pre_Remedy_Service_GUID.ToString, False, GetType(Guid), 0, DbFieldDefault.SpaceValue, GUIDRelationship("Pre Remedy Action"), , , "Specifies the other interface to run BEFORE this interface is completed", , New InterfaceDropdownManager)
            pre_remedy_cust_drop.CustomDropDown = True

            m_DbFields.Add(pre_remedy_cust_drop)
            Dim post_remedy_cust_drop As New DBField(TableName, Fields.Post_Remedy_Service_GUID.ToString, False, GetType(Guid), 0, DbFieldDefault.SpaceValue, GUIDRelationship("Post Remedy Action"), , , "Specifies the other interface to run AFTER this interface is completed", , New InterfaceDropdownManager)
            post_remedy_cust_drop.CustomDropDown = True

            m_DbFields.Add(post_remedy_cust_drop)

            m_DbFields.Add(New DBField(TableName, Fields.Disabled.ToString, True, GetType(Boolean), 0, DbFieldDefault.False, Nothing, Nothing, , "Value to determine if this interface should be processed."))

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazy initialisation: GetFields runs only while m_DbFields is Nothing, so later
                ' reads return the cached collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is the row identity: it is the column other tables target in RelateToGuid and
            ' the value column of the pre/post dropdowns.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables.Item(TableName), Fn(Fields.GUID))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links WorkFlowGUID to the workflow table's GUID, passing Rule.None for both rules.
            WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), Rule.None, Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Interface_Name gets a non-unique index, so two interfaces may share a name at the
            ' DataSet level.
            ADOMod.CreateIndexNonUnique(dsNew.Tables.Item(TableName), Fn(Fields.Interface_Name))

        End Sub
        ''' <summary>
        ''' Default property: ri(Fields.Notes) looks up the DBField named "Notes" in DBFields. This
        ''' triggers GetFields on first use.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the enum member's name as the column name, optionally qualified with the table.
        ''' For example, Fn(Fields.Max_Limit, True) gives TableName &amp; ".Max_Limit", while
        ''' Fn(Fields.Max_Limit) gives "Max_Limit".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ret As String = WhichField.ToString
                If IncludeTableInName = True Then ret = String.Concat(TableName, ".", ret)
                Return ret
            End Get
        End Property
        ''' <summary>
        ''' Joins the qualified column, the operator and the value with no spaces or quoting.
        ''' SQLJoin(Fields.Disabled, "=", "0") yields TableName &amp; ".Disabled=0", so Value must
        ''' already be valid SQL text.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

            Return String.Concat(Fn(WhichField, True), [Operator], Value)
        End Function

        ''' <summary>
        ''' The parameterless overload is chosen for GUIDRelationship() calls with no argument. It
        ''' builds a relationship keyed on GUID that displays Remedy_Service_Name, with no custom
        ''' caption.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            ' This is used when another table needs a foriegn key constraint id
            Dim dcs As New RemedyInterface
            Return New DBField.SchemaRelationship(dcs, RemedyInterface.Fields.GUID.ToString, New String() {RemedyInterface.Fields.Remedy_Service_Name.ToString})
        End Function
        ''' <summary>
        ''' Same relationship as the parameterless overload, with an optional caption. The Pre/Post
        ''' fields in GetFields use it so each reference is labelled separately.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal customCaption As String = Nothing) As Unique.Utilities.DBField.SchemaRelationship
            ' This is used when another table needs a foriegn key constraint id
            Dim dcs As New RemedyInterface
            Dim dsr As New DBField.SchemaRelationship(dcs, RemedyInterface.Fields.GUID.ToString, New String() {RemedyInterface.Fields.Remedy_Service_Name.ToString})
            ' In Visual Basic, Nothing compares equal to String.Empty here, so both a missing
            ' caption and "" leave CustomTranslatedFieldName untouched.
            If customCaption <> String.Empty Then
                dsr.CustomTranslatedFieldName = customCaption
            End If
            Return dsr
        End Function
        ''' <summary>
        ''' Lets another table's schema add a foreign key from its p_RelatedGuidFieldName column to
        ''' this table's GUID column, with the delete and update rules the caller passes.
        ''' </summary>
        Friend Shared Sub RelateToGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_RelatedGuidFieldName As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim dcs As New RemedyInterface
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, dcs.TableName, p_RelatedGuidFieldName, dcs.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub


        Public ReadOnly Property Description As String
            Get
                Return "Provides basic settings for the Remedy Intergration"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Reports WSDL_Template_File and Pseudo_Response_File as deleted fields through
        ''' IClsChangedSchema. Neither name appears in the Fields enum.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim retval As New List(Of Utility.ChangeSchemaItem)

            retval.Add(Utility.ChangeSchemaItem.DeletedField("WSDL_Template_File", New Date(2019, 11, 19)))
            retval.Add(Utility.ChangeSchemaItem.DeletedField("Pseudo_Response_File", New Date(2019, 11, 19)))
            Return retval
        End Function

        ''' <summary>
        ''' Builds the Remedy_Method choices. The constructor turns off preloading and sets
        ''' m_hasCustomDropdown, so the list is built per request by CustomDropdown.
        ''' </summary>
        Public Class MethodDropdownManager
            Inherits DBField.DropdownManagerClass
            Public Sub New()
                MyBase.new()
                m_hasCustomDropdown = True
                DropDownIsPreloaded = False

            End Sub

            ''' <summary>
            ''' Invoked when DropDownIsPreloaded = False
            ''' </summary>
            ''' <param name="dropArgs">standard collection of arguments</param>
            ''' <returns>RemedyMethod column filled with column name</returns>
            ''' <remarks>Replacing {0} titled 'RemedyMethod' with list of columns for this records web service</remarks>
            Public Overrides Function CustomDropdown(ByVal dropArgs As CustomDropdownArgs) As System.Data.DataTable
                ' Creates an empty single-column string table, named from the dropdown column,
                ' that later steps fill with method names.
                Dim DropDownTable As String = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
                Dim dt As New Schema.Utility.DropdownTableStandard(DropDownTable, GetType(String))
                Dim retTable As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(dt)
                ' On the SELECT and LIST actions, the only entry is the method already stored on
                ' the record in the "DataTable" entry. No web-service lookup happens in this
                ' branch.
                If dropArgs.ModelState.ActionKey = "RemedyInterface.SELECT" OrElse dropArgs.ModelState.ActionKey = "RemedyInterface.LIST" Then
                    Dim remedy_interface As DTO.Table.RemedyInterface.DTOBasic = GetSelectedRemedyMethod(dropArgs.ModelState)
                    If remedy_interface IsNot Nothing Then
                        dt.AddToTable(retTable, remedy_interface.RemedyMethod, remedy_interface.RemedyMethod)
                    End If
                ElseIf dropArgs.ModelState.ActionKey = "DropDownList.LIST" Then
                    ' ds is used only to resolve the Remedy_Method column name for the HashTable
                    ' key below.
                    Dim ds As New RemedyInterface()
                    Dim remedy_interface As DTO.Table.RemedyInterface.DTOBasic = LoadRemedyInterface(dropArgs.ModelState)
                    Dim call_list As List(Of Unique.Framework.SystemSetting.Remedy.WebServiceCall) = Nothing
                    If remedy_interface IsNot Nothing Then
                        ' The available calls are fetched only when a record could be loaded from
                        ' the "DataSet" entry. Otherwise call_list stays Nothing.
                        call_list = Remedy.Lib.Remedy.Manager.GetRemedyMethodCalls(remedy_interface)
                    End If
                    ' Stores the full WebServiceCall list, or Nothing, in the model state under
                    ' the key "Remedy_Method", whether or not it is empty.
                    dropArgs.ModelState.HashTable.Item(ds.Fn(Fields.Remedy_Method)) = call_list
                    ' A Nothing or empty call list, like any other action key, returns the table
                    ' with no rows. Each call contributes its CallName as both value and display
                    ' text.
                    If call_list IsNot Nothing AndAlso call_list.Count > 0 Then
                        For Each RemedyMethodItem As Unique.Framework.SystemSetting.Remedy.WebServiceCall In call_list
                            dt.AddToTable(retTable, RemedyMethodItem.CallName, RemedyMethodItem.CallName)
                        Next
                    End If
                End If
                Return retTable
            End Function
            Private Function GetSelectedRemedyMethod(ByVal p_modelState As ModelState) As Unique.DTO.Table.RemedyInterface.DTOBasic
                ' CType leaves dtTemp as Nothing when the HashTable has no "DataTable" entry.
                ' FirstOrDefault returns Nothing when the converted list has no rows.
                Dim dtTemp As DataTable = CType(p_modelState.HashTable.Item("DataTable"), DataTable)
                Dim ss As List(Of Unique.DTO.Table.RemedyInterface.DTOBasic) = CoreBase.DTO.Transfer.From.DataTable(Of Unique.DTO.Table.RemedyInterface.DTOBasic)(dtTemp)
                Return ss.FirstOrDefault
            End Function
            Private Function LoadRemedyInterface(ByVal p_modelState As ModelState) As Unique.DTO.Table.RemedyInterface.DTOBasic
                Dim dsTemp As DataSet = TryCast(p_modelState.HashTable.Item("DataSet"), DataSet)
                ' Returns Nothing when the "DataSet" entry is missing, is not a DataSet, or fails
                ' IsDatasetWithRows. Otherwise the first converted record is used.
                If Not ADOMod.IsDatasetWithRows(dsTemp) Then Return Nothing
                Dim ss As List(Of Unique.DTO.Table.RemedyInterface.DTOBasic) = CoreBase.DTO.Transfer.From.DataSet(Of Unique.DTO.Table.RemedyInterface.DTOBasic)(dsTemp)
                Return ss.First
            End Function

        End Class
        ''' <summary>
        ''' Builds the WorkFlowGUID choices from the workflow table. Rows are keyed by GUID and show
        ''' the workflow name. The action type of the record being edited can narrow the list.
        ''' </summary>
        Public Class WFDropdownManager
            Inherits DBField.DropdownManagerClass
            Public Sub New()
                MyBase.new()
                m_hasCustomDropdown = True
                DropDownIsPreloaded = False

            End Sub


            ''' <summary>
            ''' Called when DropDownIsPreloaded = False
            ''' </summary>
            ''' <param name="dropArgs">standard collection of information</param>
            ''' <returns>ValueKEY= Workflow's guid, DisplayMember = Workflow's name, contains rows meeting criteria</returns>
            ''' <remarks>Replacing {0} marked as ValueKEY with Workflow's guid. Replacing {1} marked as DisplayMember with Workflow's name</remarks>
            Public Overrides Function CustomDropdown(ByVal dropArgs As CustomDropdownArgs) As System.Data.DataTable
                Dim t As New DTO.Table.WorkFlowMain.SchemaName
                Dim DropDownTable As String = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
                Dim dt As New Schema.Utility.DropdownTableStandard(DropDownTable, GetType(String))
                ' Selects only the GUID and workflow-name columns, bracket-quoted, from the
                ' workflow table. The WHERE part comes from the search group sg.
                Dim sql As String = String.Format("SELECT [{0}], [{1}] FROM {2}", t.FnGUID(), t.FnWorkFlowName(), t.TableOrViewName)
                Dim sg As New Utilities.Search.Group(Search.SearchOperator.And)
                ' Disabled workflows are excluded for every action key, not only for
                ' DropDownList.LIST.
                sg.AddItemToSearch(New Search.Item(WorkFlowMain.Fields.Disabled.ToString, "=", False, DbType.Boolean, "", Search.SimpleSqlFunctionType.None))
                If dropArgs.ModelState.ActionKey = "DropDownList.LIST" Then
                    Dim remedy_interface As New DTO.Table.RemedyInterface.DTOBasic
                    remedy_interface = LoadRemedyInterface(dropArgs.ModelState)
                    Dim istroublewf As Boolean = False
                    If remedy_interface IsNot Nothing Then
                        ' Add_New_Order_From_Remedy adds IsTroubleWorkFlow = False and
                        ' Add_New_Trouble_From_Remedy adds IsTroubleWorkFlow = True. Any other
                        ' action type, or a missing record, keeps just the Disabled filter.
                        Select Case remedy_interface.ActionType
                            Case DTO.Table.RemedyInterface.ActionType.Add_New_Order_From_Remedy
                                istroublewf = False
                                sg.AddItemToSearch(New Search.Item(WorkFlowMain.Fields.IsTroubleWorkFlow.ToString, "=", istroublewf, DbType.Boolean, "", Search.SimpleSqlFunctionType.None))
                            Case DTO.Table.RemedyInterface.ActionType.Add_New_Trouble_From_Remedy
                                istroublewf = True
                                sg.AddItemToSearch(New Search.Item(WorkFlowMain.Fields.IsTroubleWorkFlow.ToString, "=", istroublewf, DbType.Boolean, "", Search.SimpleSqlFunctionType.None))
                        End Select
                    End If
                End If

                Dim cda As New DBField.DropdownManagerClass.FillTableArgs
                cda.SearchGroup = sg
                cda.SelectFromClause = sql
                ' FillTablePointer runs the select clause with the search group and returns the
                ' filled table.
                Dim tblret As DataTable = dropArgs.FillTablePointer(cda)
                ' The result must contain a column named exactly "GUID". It is renamed to
                ' ValueKEY, the value column name in the documented dropdown contract.
                tblret.Columns("GUID").ColumnName = "ValueKEY"
                Return tblret
            End Function

            ''' <summary>
            ''' Same loading rule as in MethodDropdownManager: Nothing when no usable "DataSet" with
            ''' rows is present, otherwise the first record.
            ''' </summary>
            Private Function LoadRemedyInterface(ByVal p_modelState As ModelState) As Unique.DTO.Table.RemedyInterface.DTOBasic
                Dim dsTemp As DataSet = TryCast(p_modelState.HashTable.Item("DataSet"), DataSet)
                If Not ADOMod.IsDatasetWithRows(dsTemp) Then Return Nothing
                Dim ss As List(Of Unique.DTO.Table.RemedyInterface.DTOBasic) = CoreBase.DTO.Transfer.From.DataSet(Of Unique.DTO.Table.RemedyInterface.DTOBasic)(dsTemp)
                Return ss.First
            End Function

        End Class
        ''' <summary>
        ''' Supplies the choices for both the Pre and the Post interface fields. Rows are keyed by
        ''' GUID and display Remedy_Service_Name from this same table.
        ''' </summary>
        Public Class InterfaceDropdownManager
            Inherits DBField.DropdownManagerClass
            Public Sub New()
                MyBase.new()
                m_hasCustomDropdown = True
                DropDownIsPreloaded = False
            End Sub

            ''' <summary>
            ''' Called when DropDownIsPreloaded = False
            ''' </summary>
            ''' <param name="dropArgs">standard collection of information</param>
            ''' <returns>ValueKEY= RemedyInterface's guid, DisplayMember = RemedyInterface's name, contains rows meeting criteria</returns>
            ''' <remarks>Replacing {0} marked as ValueKEY with RemedyInterface's guid. Replacing {1} marked as DisplayMember with RemedyInterface's name</remarks>
            Public Overrides Function CustomDropdown(ByVal dropArgs As CustomDropdownArgs) As System.Data.DataTable
                Dim t As New DTO.Table.RemedyInterface.SchemaName
                Dim DropDownTable As String = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
                Dim dt As New Schema.Utility.DropdownTableStandard(DropDownTable, GetType(String))
                Dim sql As String = String.Format("SELECT [{0}], [{1}] FROM {2}", t.FnGUID(), t.FnRemedyServiceName(), t.TableOrViewName)
                Dim sg As New Utilities.Search.Group(Search.SearchOperator.And)
                ' Only DropDownList.LIST filters the list, to enabled interfaces whose Action_Type
                ' is Post_Remedy_Action. Other action keys run the query with an empty search
                ' group.
                If dropArgs.ModelState.ActionKey = "DropDownList.LIST" Then
                    sg.AddItemToSearch(New Search.Item(RemedyInterface.Fields.Disabled.ToString, "=", False, DbType.Boolean, "", Search.SimpleSqlFunctionType.None))
                    sg.AddItemToSearch(New Search.Item(RemedyInterface.Fields.Action_Type.ToString, "=", DTO.Table.RemedyInterface.ActionType.Post_Remedy_Action, DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                End If

                Dim cda As New DBField.DropdownManagerClass.FillTableArgs
                cda.SearchGroup = sg
                cda.SelectFromClause = sql
                Dim tblret As DataTable = dropArgs.FillTablePointer(cda)
                ' As in WFDropdownManager, the GUID column is renamed to ValueKEY after the fill,
                ' so the select must return "GUID" under that exact name.
                tblret.Columns("GUID").ColumnName = "ValueKEY"
                Return tblret

            End Function
        End Class

        ''' <summary>
        ''' Member names double as column names through ToString in Fn, GetFields and SQLJoin, so
        ''' renaming a member renames the column. The members from RemedyMethod onward are not added
        ''' as columns by GetFields.
        ''' </summary>
        Public Enum Fields
            GUID
            Interface_Name
            Username
            Password
            Remedy_Service_Name
            Remedy_Method
            Action_Type
            WorkFlowGUID
            Remedy_Ticket_Number_Field_Name
            Qualification
            Start_Record
            Max_Limit
            Load_From_File
            WSDL_Template_Client_Path_and_File
            Pseudo_Response_CES_File
            Debug_Log
            Run_Interval
            Notes
            Pre_Remedy_Service_GUID
            Post_Remedy_Service_GUID
            Disabled
            RemedyMethod
            RemedyUserName
            WsEndPoint
            RemedyPassWord
            IsWebServiceWsdlTemplateEnabled
            IsSoapEncoded
            MethodCallList
        End Enum
    End Class

End Namespace
