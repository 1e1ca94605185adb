Option Explicit On
Option Strict On

Imports System.Data
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

    ''' <summary>
    ''' Provides a set of related records. The related records table was changed to provide a relationship
    ''' table between work tickets and related data.
    ''' </summary>
    Partial Public Class WorkTicketRelatedRecords
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region "Schema"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' A new properties object is built on each call, holding the single action class
            ' "WorkOrder".
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("WorkOrder")
        End Function

        ''' <summary>
        ''' Returns the table name of the table links to the tables that hold the actual data.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property


        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Fields are looked up by the enum member's name. Each member must therefore match
                ' the name passed to DBField in GetFields, or the lookup finds nothing. The enum's
                ' member order does not need to match the order in which the fields are added.
                DBFieldItem = DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The field list is built once per instance, on first access, and then reused.
                ' GetFields also assigns m_DbFields itself, so calling it again replaces the
                ' cached collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim sTemp As String = DBFieldItem(WhichField).PermName
                ' With IncludeTableInName set, the result is the table name, a dot, then the
                ' field's permanent name, as in TableName & "." & PermName. Without it, only the
                ' permanent name is returned.
                If IncludeTableInName Then sTemp = TableName & "." & sTemp
                Fn = sTemp
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Holds the fields in
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' Starts a fresh collection, so any fields cached earlier on this instance are
            ' dropped.
            m_DbFields = New DBFieldCollection

            ' Exists to provide a unique key for this relationship table.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))

            ' References a work ticket GUID.
            m_DbFields.Add(New DBField(TableName, Fields.WorkTicketGUID.ToString(), True, GetType(System.Guid), , CType(2, DbFieldDefault), , , , ""))

            ' References GUID of the record where data is stored.
            m_DbFields.Add(New DBField(TableName, Fields.RecordGUID.ToString(), True, GetType(System.Guid), , CType(2, DbFieldDefault), , , , ""))

            ' This is the only column in the table that passes False as the third argument.
            m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString(), False, GetType(System.Guid), , CType(2, DbFieldDefault), , , , ""))

            m_DbFields.Add(New DBField(TableName, Fields.ActionKeyGUID.ToString(), True, GetType(System.Guid), , CType(2, DbFieldDefault), , , , ""))
            m_DbFields.Add(New DBField(TableName, Fields.ActivityDate.ToString(), True, GetType(System.DateTime), , CType(2, DbFieldDefault), , , , ""))
            m_DbFields.Add(New DBField(TableName, Fields.ComponentType.ToString(), True, GetType(System.Byte), , CType(2, DbFieldDefault), , , , ""))

            GetFields = m_DbFields

        End Function

        ''' <summary>
        ''' Creates the foreign keys between tables.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Both rules are None, so deleting or changing a work ticket or billed assignment is
            ' not carried into these rows. The assigned-user table is different because it
            ' cascades.
            WorkTicket.RelateToGUID(dsNew, TableName, Fn(Fields.WorkTicketGUID), Rule.None, Rule.None)
            ' The billed assignment link is declared here even though BilledAssignmentGUID is the
            ' only column in the table built with False as its third argument.
            BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), Rule.None, Rule.None)
        End Sub

        ''' <summary>
        ''' Create other table constraints (like unique constraints in here.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only the GUID is unique here. The same work ticket and record pair may appear in
            ' more than one row.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Creates the indexes used on the table.
        ''' </summary>
        Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Provides a relationship to the GUID field of the related records table.
        ''' </summary>
        ''' <param name="p_dsNew">The data set that contains the related tables.</param>
        ''' <param name="p_TableToRelate">The table that will be related to the related records table.</param>
        ''' <param name="p_FieldToRelate">The field that will be related to the related records GUID field.</param>
        Friend Shared Sub RelateToRecordGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String)
            Dim _Schema As WorkTicketRelatedRecords = New WorkTicketRelatedRecords
            ' Delete and update both cascade. Removing a related-records row also removes the rows
            ' in p_TableToRelate that point at it.
            CreateForeignKey(p_dsNew, p_TableToRelate, _Schema.TableName, p_FieldToRelate,
                             _Schema.Fn(Fields.GUID), Rule.Cascade, "", Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Change Private to Friend for tables IN SCHEMA that other tables need to relate to.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim Schema As WorkTicketRelatedRecords = New WorkTicketRelatedRecords
            GUIDRelationship = New DBField.SchemaRelationship(Schema, Fields.GUID.ToString, New String() {Fields.GUID.ToString})
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Dim tDesc As String = ""
                Return tDesc
            End Get
        End Property

        ''' <summary>
        ''' Holds a collection of schema changes that have been made to the schema defintions. 
        ''' </summary>
        ''' <revision date="8/21/2019">Added Related Records to handle work ticket relationships.</revision>
        ''' <revision date="4/2/2020">Add related work order field.</revision>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lstChanges As New List(Of Utility.ChangeSchemaItem)
            ' Pairs the earlier column name OrderGUID with the current WorkTicketGUID field. Any
            ' later rename of a Fields member in this class needs a matching entry here.
            lstChanges.Add(New Utility.ChangeSchemaItem("OrderGUID", Fields.WorkTicketGUID.ToString, New DateTime(2009, 12, 23)))
            Return lstChanges
        End Function

#Region "Fields"

        ''' <summary>
        ''' The fields of the related records table.
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' Member names become column names through ToString in GetFields, so renaming a member
            ''' renames the column it defines.
            ''' </summary>
            GUID
            WorkTicketGUID
            ''' <summary>
            ''' Holds the GUID of the table that holds the record. 
            ''' </summary>
            RecordGUID
            BilledAssignmentGUID
            ActionKeyGUID
            ''' <summary>
            ''' What table that data is stored in.
            ''' </summary>
            ComponentType
            ActivityDate
        End Enum

#End Region


#End Region


    End Class

    Partial Public Class WorkTicketAssignedUser
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Schema"

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("WorkOrder")

        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property

        ''' <summary>
        ''' Returns the DBFields
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Get the fields associated with this schema.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' Starts a fresh collection, so any fields cached earlier on this instance are
            ' dropped.
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
            ' Each assignment row links exactly one work ticket to one user.
            m_DbFields.Add(New DBField(TableName, Fields.WorkTicketGUID.ToString(), True, GetType(System.Guid), , CType(2, DbFieldDefault), , , , "The work ticket that this user is assigned to."))
            m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString(), True, GetType(System.Guid), , CType(2, DbFieldDefault), , , , "The user that is assigned to this work ticket."))
            ' Completion is tracked for each assigned user rather than for the ticket as a whole.
            m_DbFields.Add(New DBField(TableName, Fields.Completed.ToString(), True, GetType(System.Boolean), , CType(2, DbFieldDefault), , , , "Indicates whether or not this user has completed their work for this work ticket."))

            GetFields = m_DbFields


        End Function

        ''' <summary>
        ''' Create other table constraints (like unique constraints in here.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' A user can be assigned to a given work ticket at most once, because the ticket and
            ' user pair must be unique. Assigning the same user again fails on this constraint, so
            ' it has to be handled as an update of the existing row.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.WorkTicketGUID), Fn(Fields.UserGUID)})
        End Sub

        ''' <summary>
        ''' Creates the foreign keys between tables.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both rules are Cascade. Deleting a work ticket removes its assigned-user rows, and a
            ' change to its GUID is carried into them.
            WorkTicket.RelateToGUID(dsNew, TableName, Fn(Fields.WorkTicketGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Creates the indexes used on the table.
        ''' </summary>
        Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The work ticket and the user each get their own non-unique index. This lets lookups
            ' by either column alone use an index, alongside the unique pair.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkTicketGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.UserGUID)})
        End Sub

#Region "Fields"

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                DBFieldItem = DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim sTemp As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then sTemp = TableName & "." & sTemp
                Fn = sTemp
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Dim tDesc As String = "Enter table description"
                Return tDesc
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


        Public Enum Fields
            GUID
            WorkTicketGUID
            UserGUID
            Completed
        End Enum

#End Region

#End Region


    End Class

    ''' <summary>
    ''' Provides information on severities and the related priority.
    ''' </summary>
    '''<revision date="6/14/2019">Added list of severities.</revision>
    Partial Public Class WorkTicketSeverity
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Schema"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("WorkOrder")

        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property

        ''' <summary>
        ''' Returns the DBFields
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Get the fields associated with this schema.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' Starts a fresh collection, so any fields cached earlier on this instance are
            ' dropped.
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
            ' The name is limited to 50 characters.
            m_DbFields.Add(New DBField(TableName, Fields.Work_Ticket_Severity.ToString(), True, GetType(System.String), 50, CType(2, DbFieldDefault), , , , "The name of this severity."))
            ' This value is compared only with other severities' priorities. It has no meaning on
            ' its own.
            m_DbFields.Add(New DBField(TableName, Fields.Severity_Priority.ToString(), True, GetType(System.Int32), , CType(2, DbFieldDefault), , , , "The relative priority of this severity relative to other severities."))

            GetFields = m_DbFields


        End Function

        ''' <summary>
        ''' Create other table constraints (like unique constraints in here.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' Severity names must be unique. Adding a second severity with the same name fails
            ' this constraint.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Work_Ticket_Severity)})
        End Sub

        ''' <summary>
        ''' Creates the foreign keys between tables.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        ''' <summary>
        ''' Creates the indexes used on the table.
        ''' </summary>
        Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The priority index is non-unique, so several severities may share the same priority
            ' value.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Severity_Priority)})
        End Sub

#Region "Fields"

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                DBFieldItem = DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim sTemp As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then sTemp = TableName & "." & sTemp
                Fn = sTemp
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Dim tDesc As String = "Used to determine how severe a problem is that is work ticket has been created for."
                Return tDesc
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_relatedGUIDFieldName As String,
                                 Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
            ' An instance is created only to read TableName and Fn, because both are instance
            ' members and this method is Shared.
            Dim tRecord As WorkTicketSeverity = New WorkTicketSeverity

            CreateForeignKey(p_dsNew, p_TableToRelate, tRecord.TableName, p_relatedGUIDFieldName,
                             tRecord.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Provides the relationship to the GUID.
        ''' </summary>
        '''<revision date="1/20/2020">Sort priority is sorted from most severe to least severe.</revision>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' A fresh instance is used so the relationship carries this table's own field names.
            Dim tRecord As WorkTicketSeverity = New WorkTicketSeverity

            ' The name column comes first and the priority column second.
            Dim tRel As New DBField.SchemaRelationship(tRecord, tRecord.Fn(Fields.GUID), New String() {tRecord.Fn(Fields.Work_Ticket_Severity),
                                                       tRecord.Fn(Fields.Severity_Priority)})
            Return tRel
        End Function

        Public Enum Fields
            GUID
            Work_Ticket_Severity
            '''<summary>Holds the relative priority of this severity. The PRIORITY value with the lowest value
            ''' will find precedence over a PRIORITY value with a higher value.</summary>  
            Severity_Priority
        End Enum

#End Region

#End Region


    End Class

    ''' <summary>
    ''' Holdes a custom status that can be set on a work ticket.
    ''' </summary>
    Partial Public Class WorkTicketCustomStatus
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Schema"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("WorkOrder")

        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property


        ''' <summary>
        ''' Returns the DBFields
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Get the fields associated with this schema.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' Starts a fresh collection, so any fields cached earlier on this instance are
            ' dropped.
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Work_Ticket_Custom_Status.ToString(), True, GetType(System.String), 120, CType(2, DbFieldDefault), , , , "The name of the status."))

            GetFields = m_DbFields


        End Function

        ''' <summary>
        ''' Create other table constraints (like unique constraints in here.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' Status names must be unique, with at most 120 characters.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Work_Ticket_Custom_Status)})
        End Sub

        ''' <summary>
        ''' Creates the foreign keys between tables.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        ''' <summary>
        ''' Creates the indexes used on the table.
        ''' </summary>
        Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

#Region "Fields"

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                DBFieldItem = DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim sTemp As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then sTemp = TableName & "." & sTemp
                Fn = sTemp
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function


        Public ReadOnly Property Description As String
            Get
                Dim tDesc As String = "Provides a list of custom status values for a work ticket."
                Return tDesc
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Exists when a field needs being either used as a relationship of 
        ''' a primary key field in a table.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_relatedGUIDFieldName As String,
                                 Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
            ' An instance is created only to read TableName and Fn from a Shared method.
            Dim tRecord As WorkTicketCustomStatus = New WorkTicketCustomStatus

            ' The delete and update rules are passed through unchanged from the caller, so each
            ' referencing table chooses its own cascade behaviour.
            CreateForeignKey(p_dsNew, p_TableToRelate, tRecord.TableName, p_relatedGUIDFieldName,
                             tRecord.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Provides the relationship to the GUID.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tRecord As WorkTicketCustomStatus = New WorkTicketCustomStatus

            ' Only the status name is carried with the GUID in this relationship.
            Dim tRel As New DBField.SchemaRelationship(tRecord, tRecord.Fn(Fields.GUID), New String() {tRecord.Fn(Fields.Work_Ticket_Custom_Status)})
            Return tRel
        End Function

        Public Enum Fields
            GUID
            Work_Ticket_Custom_Status
        End Enum

#End Region

#End Region


    End Class

    ''' <summary>
    ''' Holds a custom category that can be set on a work ticket.
    ''' </summary>
    Partial Public Class WorkTicketCategory
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Schema"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("WorkOrder")

        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property


        ''' <summary>
        ''' Returns the DBFields
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Get the fields associated with this schema.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' Starts a fresh collection, so any fields cached earlier on this instance are
            ' dropped.
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Work_Ticket_Category.ToString(), True, GetType(System.String), 50, CType(2, DbFieldDefault), , , , "The name of the type."))

            GetFields = m_DbFields


        End Function

        ''' <summary>
        ''' Create other table constraints (like unique constraints in here.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' Category names must be unique, with at most 50 characters.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Work_Ticket_Category)})
        End Sub

        ''' <summary>
        ''' Creates the foreign keys between tables.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        ''' <summary>
        ''' Creates the indexes used on the table.
        ''' </summary>
        Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes


        End Sub

#Region "Fields"

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                DBFieldItem = DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim sTemp As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then sTemp = TableName & "." & sTemp
                Fn = sTemp
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Dim tDesc As String = "Provides a list of categories for a work ticket."
                Return tDesc
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Exists when a field needs being either used as a relationship of 
        ''' a primary key field in a table.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_relatedGUIDFieldName As String,
                                 Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
            ' An instance is created only to read TableName and Fn from a Shared method.
            Dim tRecord As WorkTicketCategory = New WorkTicketCategory

            CreateForeignKey(p_dsNew, p_TableToRelate, tRecord.TableName, p_relatedGUIDFieldName,
                             tRecord.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Provides the relationship to the GUID.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tRecord As WorkTicketCategory = New WorkTicketCategory

            ' Only the category name is carried with the GUID in this relationship.
            Dim tRel As New DBField.SchemaRelationship(tRecord, tRecord.Fn(Fields.GUID), New String() {tRecord.Fn(Fields.Work_Ticket_Category)})
            Return tRel
        End Function

        Public Enum Fields
            GUID
            Work_Ticket_Category
        End Enum

#End Region

#End Region


    End Class

End Namespace
