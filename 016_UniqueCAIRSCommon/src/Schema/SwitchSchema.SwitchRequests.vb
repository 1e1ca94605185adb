' Defines the database schema for a switch request table and three child tables (parameters,
' return value, log) that point back to it through a RequestGUID column. Each class builds its
' field list once, on first access to DBFields, and every name lookup through DBFieldItem, Fn or
' SQLJoin goes through that cached collection. A schema builder calls the three IClsDatabaseSchema
' methods on a DataSet. CreateIndexes and CreateTableConstraints read the table from dsNew by
' TableName, so that table must already be in the DataSet. Each child class links its RequestGUID
' to SwitchRequest.GUID through the shared RelateToRequestGUID helper.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Cairs.APIBase.DB
Imports Unique.Cairs.APIBase.DB.Schema

Namespace Schema

    Partial Public Class SwitchRequest
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and tags it with the "Switch" action
        ''' class; the four classes here use the same tag.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMetaSchemaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            oMetaSchemaProperties.ActionClass.Add("Switch")
            Return oMetaSchemaProperties
        End Function

#Region "Database Layer Definition"
        ''' <summary>
        ''' Every DBField built below and every qualified name from Fn uses this value, so all of
        ''' them follow TblName.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Assigns m_DbFields directly as well as returning it, so the cache is set even if a
        ''' caller ignores the result. Calling it again would replace the cached collection with new
        ''' field objects and lose any settings made through DBFieldItem. Fields are added in the
        ''' order written here.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' The key column, with an Auto default. GUIDRelationship points at it,
            ' RelateToRequestGUID uses it as the parent column for foreign keys, and
            ' CreateTableConstraints makes it unique.
            m_DbFields.Add(New DBField(TableName, SwitchRequest.Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Auto))
            ' The relationship comes from Switch.GUIDRelationship(Nothing). The matching DataSet
            ' foreign key is added separately in CreateForeignKeyConstraints through
            ' Switch.RelateToGroupGUID.
            m_DbFields.Add(New DBField(TableName, SwitchRequest.Fields.SwitchGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.UserSuppliedNotDefaulted, Switch.GUIDRelationship(Nothing), , , "Identifies the Switch."))
            ' OrderGUID passes False in the third argument, where SwitchGUID, UserGUID and
            ' ScriptGUID pass True. It gets a non-unique index in CreateIndexes.
            m_DbFields.Add(New DBField(TableName, SwitchRequest.Fields.OrderGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.UserSuppliedNotDefaulted, WorkOrderMain.GUIDRelationship(), , , "Identifies the Order."))
            m_DbFields.Add(New DBField(TableName, SwitchRequest.Fields.UserGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.UserSuppliedNotDefaulted, UserLookup.GUIDRelationship(Nothing), , , "Identifies the Current User."))
            m_DbFields.Add(New DBField(TableName, SwitchRequest.Fields.ScriptGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.UserSuppliedNotDefaulted, SwitchScriptMain.GUIDRelationship(), , , "Identifies the Script."))
            m_DbFields.Add(New DBField(TableName, SwitchRequest.Fields.ProcessName.ToString, False, GetType(String), 128, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Name of CES process calling the request, (used in Script history for standard set syncs)."))
            ' Defaults to DbFieldDefault.Now, so callers may leave the request time unset, unlike
            ' the StartDate column.
            m_DbFields.Add(New DBField(TableName, SwitchRequest.Fields.RequestDate.ToString, True, GetType(DateTime), 0, DbFieldDefault.Now, Nothing, , , "Provides the Date and Time of the Switch Request."))
            ' Status is stored as a Byte and has an empty description. Its allowed values come
            ' from the ProcessStatus enum through the dropdown manager attached on the next line.
            Dim col2 As DBField = New DBField(TableName, SwitchRequest.Fields.Status.ToString, True, GetType(Byte), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "")
            col2.DropdownManager = DropdownManagerForProcessStatus()
            m_DbFields.Add(col2)

            m_DbFields.Add(New DBField(TableName, SwitchRequest.Fields.StartDate.ToString, False, GetType(DateTime), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Provides the Start Date and Time for the Switch Request."))
            ' Refers back to this same table's GUID through GUIDRelationship, so one request can
            ' name another request as its precursor. The foreign key for it uses Rule.None, and
            ' the column gets a non-unique index.
            m_DbFields.Add(New DBField(TableName, SwitchRequest.Fields.PrecursorGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.UserSuppliedNotDefaulted, GUIDRelationship(), , , "Identifies the Precursor."))
            ' Typed as SqlBinary with size 0, the same size given to the unbounded string columns
            ' in the child tables.
            m_DbFields.Add(New DBField(TableName, SwitchRequest.Fields.RequestKey.ToString, False, GetType(System.Data.SqlTypes.SqlBinary), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Provides Information about the Request Key for the Switch Request."))
            ' The end of a scheduled request (named by the client's FrmRequestSchedule, which lets the user set it); nullable, session-8 ruling.
            m_DbFields.Add(New DBField(TableName, Fields.EndDate.ToString, False, GetType(Date), p_fieldDescription:="The End Date of the switch request (named by the client's set management)."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' A lazy cache: the first read, whether direct or through DBFieldItem or Fn, builds the
        ''' collection, and later reads return the same instance.
        ''' </summary>
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Nothing only before the first build. After that, changes made to returned
                ' DBField objects persist for the life of this instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Both links pass Rule.None for delete and update. The child tables further down pass
        ''' Cascade when linking to this table.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(SwitchRequest.Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)
            RelateToRequestGUID(dsNew, TableName, Fn(SwitchRequest.Fields.PrecursorGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub

        ''' <summary>
        ''' Two separate single-column, non-unique indexes, so each column can be looked up on its
        ''' own.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(SwitchRequest.Fields.PrecursorGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(SwitchRequest.Fields.OrderGUID)})
        End Sub

        ''' <summary>
        ''' Makes the GUID key unique within the DataSet table.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SwitchRequest.Fields.GUID)})
        End Sub


        ''' <summary>
        ''' Retrieves a field and allows you to set properties on it.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Looks fields up by enum name. This works because GetFields registers each field
                ' under Fields.X.ToString; a field added under a different name would not be found
                ' here.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the proper field name for the RDBMS.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Returns PermName, which need not match the enum name. Building this name
                ' triggers the lazy field build on first use.
                Dim FieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    FieldName = TableName & "." & FieldName
                End If
                Return FieldName
            End Get
        End Property

        ''' <summary>
        ''' Joins without adding spaces or quotes. If TableName were "T" and Status's PermName were
        ''' "P", SQLJoin(Fields.Status, "=", "2") would return "T.P=2". String values must arrive
        ''' already quoted.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' A shared method cannot reach instance members, so it builds a temporary SwitchRequest to
        ''' read TableName and the GUID column name. The rules default to Cascade when a caller
        ''' omits them; this class passes None for its precursor link.
        ''' </summary>
        Shared Sub RelateToRequestGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As System.Data.Rule = Rule.Cascade, Optional ByVal UpdateRule As Rule = Rule.Cascade)
            Dim tblThis As New SwitchRequest
            CreateForeignKey(p_dsNew, p_TableToRelate, tblThis.TableName, p_FieldToRelate, tblThis.Fn(SwitchRequest.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Builds a new relationship object on each call. Its parent is a new SwitchRequest keyed
        ''' on GUID, and the Status field name is passed in the string array alongside the key. Each
        ''' child table here passes this as its RequestGUID relationship.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            Dim oParent As New SwitchRequest
            Return New Unique.Utilities.DBField.SchemaRelationship(oParent, SwitchRequest.Fields.GUID.ToString, New String() {SwitchRequest.Fields.Status.ToString})
        End Function

#End Region


#Region "ExtDefinition"
        ''' <summary>
        ''' Always True; nothing in this class varies it.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Switch, Order, Current User, Script, and Precursor.  Provides Switch Request, Date & Time, Current Status, Start Date & Time, and Information regarding the Switch Request Key."
            End Get
        End Property

        ''' <summary>
        ''' Shared and builds a new manager on each call. Its values come from the ProcessStatus
        ''' enum type, not from a database table.
        ''' </summary>
        Public Shared Function DropdownManagerForProcessStatus() As Unique.Utilities.DBField.DropdownManagerClass
            Return New Unique.Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.SwitchRequest.ProcessStatus))
        End Function

#End Region

    End Class

    Partial Public Class SwitchRequestParameter
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Identical to SwitchRequest's version, so parameter rows carry the same "Switch" action
        ''' class.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMetaSchemaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            oMetaSchemaProperties.ActionClass.Add("Switch")
            Return oMetaSchemaProperties
        End Function

#Region "Database Layer Definition"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Same caching contract as SwitchRequest.GetFields: sets m_DbFields and returns it, and is
        ''' reached only through DBFields.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' Passed True and related to SwitchRequest.GUID through
            ' SwitchRequest.GUIDRelationship. No description is given.
            m_DbFields.Add(New DBField(TableName, SwitchRequestParameter.Fields.RequestGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.UserSuppliedNotDefaulted, SwitchRequest.GUIDRelationship()))
            ' Limited to 255 characters and part of the composite unique constraint, so a name
            ' identifies one row per request.
            m_DbFields.Add(New DBField(TableName, SwitchRequestParameter.Fields.Parameter_Name.ToString, True, GetType(String), 255, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Provides the Parameter Name for the Switch Request Parameter."))
            ' Passed False with size 0, the pattern used for the unbounded optional text columns
            ' in these classes.
            m_DbFields.Add(New DBField(TableName, SwitchRequestParameter.Fields.Parameter_Value.ToString, False, GetType(String), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Provides the Parameter Value for the Switch Request Parameter."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Passes Cascade for both rules, unlike SwitchRequest's own precursor link, which passes
        ''' None.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            SwitchRequest.RelateToRequestGUID(dsNew, TableName, Fn(SwitchRequestParameter.Fields.RequestGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        ''' <summary>
        ''' A no-op that satisfies the interface; no index is declared for this table.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Unique on the pair, not on either column. One request may have many parameters, but
            ' adding a second row with the same RequestGUID and Parameter_Name violates the
            ' constraint.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SwitchRequestParameter.Fields.RequestGUID), Fn(SwitchRequestParameter.Fields.Parameter_Name)})
        End Sub

        ''' <summary>
        ''' Retrieves a field and allows you to set properties on it.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the proper field name for the RDBMS.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    FieldName = TableName & "." & FieldName
                End If
                Return FieldName
            End Get
        End Property

        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Same behavior as SwitchRequest.SQLJoin: the table-qualified name, the operator and
            ' the value are joined with nothing added between them.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region


#Region "ExtDefinition"
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Switch Request Parameter and Provides the Parameter Name and Value."
            End Get
        End Property
#End Region

    End Class

    Partial Public Class SwitchRequestReturnValue
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMetaSchemaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            oMetaSchemaProperties.ActionClass.Add("Switch")
            Return oMetaSchemaProperties
        End Function

#Region "Database Layer Definition"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds five fields: the RequestGUID link and four optional text columns for the result
        ''' and its messages.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' Links to SwitchRequest.GUID, which makes this table a child of the request table.
            m_DbFields.Add(New DBField(TableName, SwitchRequestReturnValue.Fields.RequestGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.UserSuppliedNotDefaulted, SwitchRequest.GUIDRelationship()))
            m_DbFields.Add(New DBField(TableName, SwitchRequestReturnValue.Fields.ReturnValue.ToString, False, GetType(String), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Provides the Return Value for the Switch Request Return Value."))
            m_DbFields.Add(New DBField(TableName, SwitchRequestReturnValue.Fields.NotificationMessage.ToString, False, GetType(String), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Sends a message when  the Switch completes the Request."))
            m_DbFields.Add(New DBField(TableName, SwitchRequestReturnValue.Fields.WarningMessage.ToString, False, GetType(String), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Sends a warning message when the Switch cannot complete a request."))
            ' The field is registered under the enum name exactly as spelled, and DBFieldItem and
            ' Fn look it up by that same name.
            m_DbFields.Add(New DBField(TableName, SwitchRequestReturnValue.Fields.ErrorMesssage.ToString, False, GetType(String), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Sends an error message when an error has occurred."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links with Cascade for both rules, the same as the parameter table.
            SwitchRequest.RelateToRequestGUID(dsNew, TableName, Fn(SwitchRequestReturnValue.Fields.RequestGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        ''' <summary>
        ''' A no-op that satisfies the interface.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Unique on RequestGUID alone, so each request has at most one return-value row,
            ' unlike the parameter table's composite key.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SwitchRequestReturnValue.Fields.RequestGUID)})
        End Sub

        ''' <summary>
        ''' Retrieves a field and allows you to set properties on it.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the proper field name for the RDBMS.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    FieldName = TableName & "." & FieldName
                End If
                Return FieldName
            End Get
        End Property

        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region


#Region "ExtDefinition"
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Switch Request Value and Provides the Return Value.  Also sends messages based on situations: Completes the Request, Warning when Switch cannot Complete the Request, Error when an error has occurred."
            End Get
        End Property
#End Region

    End Class

    Partial Public Class SwitchRequestLog
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMetaSchemaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            oMetaSchemaProperties.ActionClass.Add("Switch")
            Return oMetaSchemaProperties
        End Function

#Region "Database Layer Definition"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the RequestGUID link plus three optional, unbounded text columns for
        ''' communication, event and trace data.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' Links to SwitchRequest.GUID, which ties each log row to one request.
            m_DbFields.Add(New DBField(TableName, SwitchRequestLog.Fields.RequestGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.UserSuppliedNotDefaulted, SwitchRequest.GUIDRelationship()))
            m_DbFields.Add(New DBField(TableName, SwitchRequestLog.Fields.CommData.ToString, False, GetType(String), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Provides the Comm Data for the Switch Request Log."))
            m_DbFields.Add(New DBField(TableName, SwitchRequestLog.Fields.EventData.ToString, False, GetType(String), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Provides the Event Data for the Switch Request Log."))
            m_DbFields.Add(New DBField(TableName, SwitchRequestLog.Fields.TraceData.ToString, False, GetType(String), 0, DbFieldDefault.UserSuppliedNotDefaulted, Nothing, , , "Provides the Trace Data for the Switch Request Log."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links with Cascade for both rules, the same as the other child tables.
            SwitchRequest.RelateToRequestGUID(dsNew, TableName, Fn(SwitchRequestLog.Fields.RequestGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Unique on RequestGUID alone, so each request has at most one log row, and all three
            ' data columns live in that single row.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SwitchRequestLog.Fields.RequestGUID)})
        End Sub

        ''' <summary>
        ''' Retrieves a field and allows you to set properties on it.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the proper field name for the RDBMS.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    FieldName = TableName & "." & FieldName
                End If
                Return FieldName
            End Get
        End Property

        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Same joining behavior as the other classes' SQLJoin: Fn with the table name
            ' included, then the operator and the value, with no spacing or quoting added.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region


#Region "ExtDefinition"
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Idnetifies the Request and Provides Comm Data, Event Data, and Trace Data."
            End Get
        End Property
#End Region

    End Class

End Namespace
