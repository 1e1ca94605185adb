' Schema definitions for a switch refresh view and for the table that places work centers inside a
' work flow, plus a dropdown filter and currency symbols. Each schema class builds its field
' collection lazily on first access, names its columns after its Fields enum, and builds column
' names and SQL comparisons from that enum. The dropdown manager narrows lookup lists to one
' switch. It takes the switch GUID from the model state and queries the lookup table directly. The
' association class also supplies the index, unique-constraint and foreign-key setup that a
' DataSet-building caller invokes.
Imports Unique.CoreBase
Imports Unique.CoreBase.Extensions
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

#Region "SwitchRefreshDerived"

    ''' <summary>
    ''' Describes the SwitchRefreshDerived table or view: a switch's refresh state together with its
    ''' refresh request and any queued action, all exposed as one flat set of columns.
    ''' </summary>
    Public Class SwitchRefreshDerived
        Implements IClsDataDefinition

        ''' <summary>
        ''' Cache for the field collection; it stays Nothing until DataFields is first read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Public Const TblName As String = "SwitchRefreshDerived"

#Region "Enumerations"

        ''' <summary>
        ''' Each member's ToString is used as the column name in GetFields and as the lookup key in
        ''' DBFieldItem, so renaming a member renames the column it maps to.
        ''' </summary>
        Public Enum Fields
            GUID
            Switch_Name
            Local_Update_Time
            Time_Between_Updates
            Switch_Computer_Name
            Switch_Instance_Number
            Needs_Refresh
            Last_Refresh_Time
            Last_Process_Check_Time
            In_Process
            Process_Script_Name
            Requested_By_User
            SwitchGuid
            DateFinished
            DateScheduled
            DateStarted
            ErrorMessage
            Status
            ActionInQueue
            SwitchScript
            AddWho
        End Enum

#End Region

#Region "Interface"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProp As New MetaSchemaProperties
            metaProp.ActionClass.Add("Switch")
            Return metaProp
        End Function

        Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds a new collection on every call and overwrites the cache. Only DataFields calls
        ''' it, and only while the cache is empty, so the collection is built once per instance.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' Only GUID and Switch_Name pass True in the third constructor argument; every later
            ' field passes False.
            m_DbFields.Add(New DBField(TableOrViewName, Fields.GUID.ToString, True, GetType(System.Guid), ValueGroup:=DBField.ValueGroupEnum.NotAllowed))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Switch_Name.ToString, True, GetType(System.String), 0, DbFieldDefault.NoDefault, , , , "The name of the switch.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Local_Update_Time.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.NoDefault, , , , "The date And time that a switch was last updated.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Time_Between_Updates.ToString, False, GetType(System.String), 0, DbFieldDefault.NoDefault, , , , "The elapsed time between the last detected update from the client.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Switch_Computer_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.NoDefault, , , , "The name of the computer that WOPR Is managing this switch from.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Switch_Instance_Number.ToString, False, GetType(System.Int32), 0, DbFieldDefault.NoDefault, , , , "The instance of WOPR managing this switch.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Needs_Refresh.ToString, False, GetType(System.Boolean), 0, DbFieldDefault.NoDefault, , , , "Whether Or Not the switch needs to be refreshed.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Last_Refresh_Time.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.NoDefault, , , , "The last time the switch was refreshed.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Last_Process_Check_Time.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.NoDefault, , , , "The last time that WOPR checked for requests for this switch.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.In_Process.ToString, False, GetType(System.Boolean), 0, DbFieldDefault.NoDefault, , , , "True if a script Is in process for this instance.  False otherwise.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Process_Script_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.NoDefault, , , , "The name of the script being processed.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Requested_By_User.ToString, False, GetType(System.String), 0, DbFieldDefault.NoDefault, , , , "The user who initiated the current request.", False))
            ' The refresh row of the switch (SwitchRefresh) and the request it has queued.
            m_DbFields.Add(New DBField(TableOrViewName, Fields.SwitchGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.NoDefault, , , , "The switch refreshed.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.DateFinished.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.NoDefault, , , , "When the refresh finished.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.DateScheduled.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.NoDefault, , , , "When the refresh was scheduled.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.DateStarted.ToString, False, GetType(System.DateTime), 0, DbFieldDefault.NoDefault, , , , "When the refresh started.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.ErrorMessage.ToString, False, GetType(System.String), 0, DbFieldDefault.NoDefault, , , , "The error the refresh ended with.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.Status.ToString, False, GetType(System.String), 0, DbFieldDefault.NoDefault, , , , "The status of the refresh.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.ActionInQueue.ToString, False, GetType(System.Boolean), 0, DbFieldDefault.NoDefault, , , , "True if a request is queued for the switch.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.SwitchScript.ToString, False, GetType(System.String), 0, DbFieldDefault.NoDefault, , , , "The script of the queued request.", False))
            m_DbFields.Add(New DBField(TableOrViewName, Fields.AddWho.ToString, False, GetType(System.String), 0, DbFieldDefault.NoDefault, , , , "The user who queued the request.", False))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazy accessor; the first read builds the fields and later reads return that same
        ''' collection.
        ''' </summary>
        Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks fields up by enum name, which works only because GetFields registered every field
        ''' under Fields.X.ToString.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DataFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Takes the name from the field's PermName rather than from the enum text, so the name
        ''' comes from the field's own metadata. Passing True prefixes the table name and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = DBFieldItem(WhichField).PermName
                If (IncludeTableInName) Then strName = TableOrViewName & "." & strName
                Return strName
            End Get
        End Property

        ''' <summary>
        ''' Operator and Value are joined with no spaces or quoting, so a string literal must arrive
        ''' already quoted, as in "='Idle'".
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The result is a comparison using table-qualified names, for example
            ' SwitchRefreshDerived.Switch_Name<Operator>value.
            Return (Fn(WhichField, True) & [Operator] & Value)
        End Function

#End Region

    End Class

#End Region


    ''' <summary>
    ''' Dropdown manager that limits certain GUID lookup columns to rows belonging to the switch
    ''' currently in context.
    ''' </summary>
    Public Class SwitchFilteredDropDownManager
        Inherits DBField.DropdownManagerClass

        ''' <summary>
        ''' Sets the inherited flag marking this manager as supplying its own dropdown through
        ''' CustomDropdown.
        ''' </summary>
        Public Sub New()
            m_hasCustomDropdown = True
        End Sub

        ''' <summary>
        ''' Returns Nothing wherever no filtering applies. Otherwise it returns a two-column table
        ''' of ValueKEY (row GUID) and DataVALUE (display text), read from the lookup table chosen
        ''' by the column being filled.
        ''' </summary>
        Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
            ' DON'T filter and return the whole dataset if the action key is Import.
            If dropArgs.ModelState.ActionKey = "SetMain.INSERT.BEGIN.Import" Then Return Nothing
            ' Inserts from the configured set button details also skip filtering and return
            ' Nothing.
            If dropArgs.ModelState.ActionKey = "ConfiguredSetButtonDetails.INSERT.BEGIN" Then Return Nothing
            Dim clsSet = New SetMain()
            Dim table As String
            Dim column As String
            ' Maps the dropdown column's name to the table to query and the display column to
            ' show. For example, SetTemplateGUID selects Template_Name from SetTemplate. The names
            ' are compared as strings, so fields from different classes can share this one switch.
            Select Case dropArgs.DataColumnForDropdown.ColumnName
                Case SetMain.Fields.FeatureKeyMapGUID.ToString
                    table = "FeatureKeyMap"
                    column = FeatureKeyMap.Fields.Feature_Key_Map.ToString
                Case SetMain.Fields.SetTemplateGUID.ToString
                    table = "SetTemplate"
                    column = SetTemplate.Fields.Template_Name.ToString
                Case CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString
                    table = CallPickUpGroup.TblName
                    column = CallPickUpGroup.Fields.Call_Pickup_Name.ToString
                Case PortDetail.Fields.PortGroupGUID.ToString
                    table = "PortGroup"
                    column = PortGroup.Fields.Port_Group_Name.ToString
                Case Else
                    ' Skip filtering for the current field.
                    Return Nothing
            End Select

            ' Resolves the switch GUID by priority. Ambiguous_GUID comes first, then SwitchGUID,
            ' then the first row of DataTable; each later source is used only while the GUID is
            ' still Guid.Empty.
            Dim switchGUID = Guid.Empty
            If dropArgs.ModelState.HashTable.Contains("Ambiguous_GUID") Then switchGUID = dropArgs.ModelState.HashTable("Ambiguous_GUID")

            If dropArgs.ModelState.HashTable.Contains("SwitchGUID") AndAlso switchGUID = Guid.Empty Then switchGUID = dropArgs.ModelState.HashTable("SwitchGUID")

            ' This code assumes different sets within a group will be on the same switch.
            If dropArgs.ModelState.HashTable.Contains("DataTable") AndAlso switchGUID = Guid.Empty Then
                ' If we have the full datatable, we may have access to the switchGUID without having to query the database
                Dim dt As DataTable = dropArgs.ModelState.HashTable("DataTable")
                ' A supplied DataTable without a SwitchGUID column ends the method with Nothing
                ' and no filtering. An empty table, or a DBNull in its first row, leaves the GUID
                ' at Guid.Empty.
                If dt.Columns.Contains("SwitchGUID") Then
                    If dt.Rows.Count > 0 Then
                        If Not dt.Rows(0).Item(SetMain.Fields.SwitchGUID.ToString) Is DBNull.Value Then
                            switchGUID = dt.Rows(0).Item(SetMain.Fields.SwitchGUID.ToString)
                        End If
                    End If
                Else
                    Return Nothing
                End If
            End If

            ' The search runs even when no source supplied a GUID, in which case it compares
            ' SwitchGUID with Guid.Empty.
            Dim criteria = New Search.Group()
            criteria.AddItemToSearch(New Search.Item("SwitchGUID", "=", switchGUID, DbType.Guid))

            ' The From table may not necessarily match the select table, check caller.
            Dim fromClause = $"SELECT [GUID], [{column}] FROM {table}"
            ' For the SetTemplate case the clause is "SELECT [GUID], [Template_Name] FROM
            ' SetTemplate", with the SwitchGUID criterion supplied separately through SearchGroup.
            Dim args = New DBField.DropdownManagerClass.FillTableArgs() With {
                .SearchGroup = criteria, .SelectFromClause = fromClause}
            ' The query runs through the pointer supplied by the caller. The result must contain
            ' columns named GUID and the display column, or the renames below fail.
            Dim dt1 = dropArgs.FillTablePointer(args)
            ' Renaming to ValueKEY and DataVALUE gives every lookup table the same two column
            ' names, whichever table was queried.
            dt1.Columns("GUID").ColumnName = "ValueKEY"
            dt1.Columns(column).ColumnName = "DataVALUE"

            Return dt1
        End Function
    End Class

    ''' <summary>
    ''' Currency symbols held as string constants.
    ''' </summary>
    Public Class CurrencyType
        Public Const c_Dollar As String = "$"
        Public Const c_Euro As String = "€"
        Public Const c_Pound As String = "£"
        Public Const c_Yen As String = "¥"

    End Class


#Region "WorkFlowCenterAssociation"

    ''' <summary>
    ''' Describes the hidden child table that places a work center inside a work flow at a time
    ''' frame and a position within it.
    ''' </summary>
    Public Class WorkFlowWorkCenterAssociation
        Implements IClsDatabaseSchema, IClsDataDefinitionChild

        Private m_DbFields As DBFieldCollection

        Public Const TblName As String = "WorkFlowWorkCenterAssociation"

#Region "Enumerations"

        ''' <summary>
        ''' The enum text is the column name: Fn returns it directly, and GetFields registers fields
        ''' under it.
        ''' </summary>
        Public Enum Fields
            GUID
            WorkFlowGUID
            WorkCenterGUID
            Time_Frame
            Optional_Stop
            PositionInTimeFrame
            NecessaryforClosure
            SchedulingOptions
            SiteLocationGUID
        End Enum

#End Region

#Region "Interface"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim metaProp As New MetaSchemaProperties
            metaProp.ActionClass.Add("WorkOrder")
            Return metaProp
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Time_Frame, PositionInTimeFrame and SchedulingOptions are Byte, so each holds 0 to 255.
        ''' The first four fields pass True in the third argument, and the last three pass False.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), ValueGroup:=DBField.ValueGroupEnum.NotAllowed))
            ' WorkFlowGUID   
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, True, GetType(System.Guid)))
            ' WorkCenterGUID  
            m_DbFields.Add(New DBField(TableName, Fields.WorkCenterGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.AllowsNewFromCollapsedAppendLookup, WorkCenter.GUIDRelationship, , , "Identifies the Work Center associated with the Work Flow Center Association."))
            ' Time_Frame 
            m_DbFields.Add(New DBField(TableName, Fields.Time_Frame.ToString, True, GetType(Byte), , , , , , "Provides the Time Frame for the selected Work Flow Center Association."))
            'Optional_Stop 
            m_DbFields.Add(New DBField(TableName, Fields.Optional_Stop.ToString, False, GetType(System.Boolean), , , , , , "Determines whether selected Work Center is optional or required."))
            'Position in Time Frame
            m_DbFields.Add(New DBField(TableName, Fields.PositionInTimeFrame.ToString, True, GetType(Byte), , , , , , "Provides the current Position in Time Frame for the selected Work Flow Work Center Association."))
            m_DbFields.Add(New DBField(TableName, Fields.NecessaryforClosure.ToString, False, GetType(System.Boolean), , , , , , "Whether the work center must be completed before the order closes."))
            m_DbFields.Add(New DBField(TableName, Fields.SchedulingOptions.ToString, False, GetType(Byte), , , , , , "The scheduling options of the work center step."))
            m_DbFields.Add(New DBField(TableName, Fields.SiteLocationGUID.ToString, False, GetType(System.Guid), , , , , , "The site location of the work center step."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Built once on first read, as in SwitchRefreshDerived. Fn here does not touch this
        ''' collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Changes to a work center use Rule.None, so they are not carried to association rows.
        ''' Deleting or rekeying a work flow cascades to all of its association rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'This cascade pertains to work centers
            WorkCenter.RelateToWorkCenterGUID(dsNew, TableName, Fn(Fields.WorkCenterGUID), System.Data.Rule.None, System.Data.Rule.None)
            'This Cascade pertains to Work Flows
            WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

        End Sub

        ''' <summary>
        ''' Both helpers read dsNew.Tables(TableName), which gives Nothing when the DataSet does not
        ''' yet contain this table. The table must therefore be added before this is called.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Work Center Index
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkCenterGUID)})
            ' Work Flow Index
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowGUID)})
        End Sub

        ''' <summary>
        ''' A work center can appear at most once per time frame within one work flow. This
        ''' three-column key is also the parent key for
        ''' RelateToWorkFlowGUIDAndTimeFrameAndWorkCenterGUID.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowGUID), Fn(Fields.Time_Frame), Fn(Fields.WorkCenterGUID)})
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Unlike SwitchRefreshDerived.Fn, this returns the enum text itself rather than a field's
        ''' PermName, so it never forces the field collection to be built.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = WhichField.ToString
                If (IncludeTableInName) Then strName = TableName & "." & strName
                Return strName
            End Get
        End Property

        ''' <summary>
        ''' Value is appended verbatim, so the caller supplies any quoting or parameter marker.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' This produces a table-qualified comparison such as
            ' WorkFlowWorkCenterAssociation.WorkFlowGUID<Operator>value.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Relates another table to this one by the three-column key. The child and parent name
        ''' arrays are listed in the same order, so each child column pairs with the matching parent
        ''' column. The temporary instance is used only for TableName and Fn, neither of which
        ''' builds fields.
        ''' </summary>
        Public Shared Sub RelateToWorkFlowGUIDAndTimeFrameAndWorkCenterGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_WorkFlowGUIDFieldToRelate As String, ByVal p_TimeFrameFieldToRelate As String, ByVal p_WorkCenterGUIDToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
            Dim clsWorkFlowWorkCenterAssociation As New WorkFlowWorkCenterAssociation
            CreateForeignKeyMultipleKeys(p_dsNew, p_TableToRelate, clsWorkFlowWorkCenterAssociation.TableName, New String() {p_WorkFlowGUIDFieldToRelate, p_TimeFrameFieldToRelate, p_WorkCenterGUIDToRelate}, New String() {clsWorkFlowWorkCenterAssociation.Fn(WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID), clsWorkFlowWorkCenterAssociation.Fn(WorkFlowWorkCenterAssociation.Fields.Time_Frame), clsWorkFlowWorkCenterAssociation.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID)}, DeleteRule, , UpdateRule)
        End Sub

        ''' <summary>
        ''' Single-column relation from another table's field to this table's GUID, which
        ''' CreateTableConstraints makes unique. The rules are passed through unchanged.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
            Dim clsWorkFlowWorkCenterAssociation As New WorkFlowWorkCenterAssociation
            CreateForeignKey(p_dsNew, p_TableToRelate, clsWorkFlowWorkCenterAssociation.TableName, p_FieldToRelate, clsWorkFlowWorkCenterAssociation.Fn(WorkFlowWorkCenterAssociation.Fields.GUID), DeleteRule, , UpdateRule)
        End Sub

        ''' <summary>
        ''' Always False; this property and Description implement no interface member.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Establishes an Association between Work Flow and Work Center.  Also relates these to Time Frame, Time Frame Position, and establishes whether Work Center is required or optional."
            End Get
        End Property

        ''' <summary>
        ''' Names WorkFlowGUID as the link to the parent row, making the work flow the parent of
        ''' each association row.
        ''' </summary>
        Public ReadOnly Property FnParentGuid As String Implements IClsDataDefinitionChild.FnParentGuid
            Get
                Return Fn(WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID)
            End Get
        End Property

#End Region

    End Class

#End Region

End Namespace
