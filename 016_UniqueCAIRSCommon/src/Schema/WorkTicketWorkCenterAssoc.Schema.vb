' Describes the WorkTicketWorkCenterAssoc table, which places work centers into a work ticket by
' time frame and position, together with a status, notes, an optional recipient user and an
' attention message. GetFields builds the column definitions once through DBFields and attaches a
' status dropdown taken from WorkTicket; Fn turns Fields members into column names. At install the
' Create methods add a composite unique key, foreign keys to the ticket and work center tables,
' and indexes to the named table in the supplied DataSet. RelateToGUID lets other tables, such as
' WorkTicketField's work center column, reference rows here.
Namespace Schema
    Public Class WorkTicketWorkCenterAssoc
        Inherits Unique.CAIRS.Common.Schema.BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
        ' These next fields define the table
        Public Enum Fields
            ''' <summary>
            ''' Member names are the keys GetFields registers and DBFieldItem looks up, so renaming
            ''' a member changes the key every Fn caller depends on.
            ''' </summary>
            GUID
            WorkTicketGUID
            Time_Frame
            WorkCenterGUID
            Current_Status
            Notes
            PositionInTimeFrame
            SentToUserGUID
            Optional_Stop
            Attention_Message
        End Enum

        ' Schema Definition Part One
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim RetVal As New Unique.Meta.DBSchema.MetaSchemaProperties()
            RetVal.ActionClass.Add("WorkOrder")
            Return RetVal
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection()
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.WorkTicketGUID.ToString(), True, GetType(System.Guid), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="Identifies the selected Work Order."))
            ' Time_Frame and PositionInTimeFrame are Byte columns, so each holds only 0 through
            ' 255.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Time_Frame.ToString(), True, GetType(Byte), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="Provides the current Time Frame information for the selected Work Order."))
            ' WorkCenterGUID carries relationship metadata here and also gets a foreign key in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.WorkCenterGUID.ToString(), True, GetType(System.Guid), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_schemaRelationship:=WorkCenter.GUIDRelationship(), p_fieldDescription:="Identifies the Work Center associated with the selected Work Order."))
            ' Built in a local variable so its DropdownManager can be set before it is added; the
            ' status choices come from WorkTicket.DropdownManagerForCurrentStatus, the same source
            ' the ticket uses.
            Dim DropdownTest = New Unique.Utilities.DBField(Me.TableName, Fields.Current_Status.ToString(), True, GetType(Byte), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="The status of this work center within a work ticket.")
            DropdownTest.DropdownManager = WorkTicket.DropdownManagerForCurrentStatus()
            m_DbFields.Add(DropdownTest)
            ' Notes and Attention_Message are strings declared without a length.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Notes.ToString(), False, GetType(String), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="Allows the Current User to input information regarding the selected Work Order."))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.PositionInTimeFrame.ToString(), True, GetType(Byte), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="Provides the current Position in Time Frame for the selected Work Order."))
            ' SentToUserGUID is optional; it gets relationship metadata and an index but no
            ' foreign key.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.SentToUserGUID.ToString(), False, GetType(System.Guid), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_schemaRelationship:=UserLookup.GUIDRelationship(Nothing), p_fieldDescription:="Identifies the User the selected Work Order was Sent To."))
            ' Optional_Stop is the only column defaulting to DefaultTrue; every other column uses
            ' DefaultValue or, for GUID, no default.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Optional_Stop.ToString(), True, GetType(Boolean), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultTrue, p_fieldDescription:="Identifies this work center as one that does not need to be completed unless called directly into the Work Order"))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Attention_Message.ToString(), False, GetType(String), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="Special message when sending to user."))
            Return m_DBFields
        End Function

        Public Overloads ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' Fields are defined lazily so that they can be customized in other applications
                If m_DbFields Is Nothing Then
                    ' The first read builds and caches the collection; later reads return the same
                    ' instance, so edits to it persist.
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''''''''''''''''''''''''''''''''''
        ' Database schema creation.
        ' Strings (varchars' must have lengths.
        ' Reference the length of existing
        ''''''''''''''''''''''''''''''''''

        ' CreateTableConstraints() primarily handles creating primary key constraints and unique character constraints
        Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' A work center may appear once per time frame in a ticket: rows (T, 1, W) and (T, 2,
            ' W) are allowed, but a second (T, 1, W) violates the key. Position is not part of the
            ' key, so two work centers can share a position in one frame.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.WorkTicketGUID), Fn(Fields.Time_Frame), Fn(Fields.WorkCenterGUID)})
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.GUID)})
        End Sub

        ' Create indexes on any fields that will be foreign keys.
        Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Deleting or re-keying a ticket cascades to its associations; the work center link is
            ' passed None, so work center changes are not cascaded.
            WorkTicket.RelateToGUID(dsNew, Me.TableName, Fn(Fields.WorkTicketGUID), Rule.Cascade, Rule.Cascade)
            WorkCenter.RelateToWorkCenterGUID(dsNew, Me.TableName, Fn(Fields.WorkCenterGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' WorkTicketGUID is indexed separately even though it leads the composite unique key.
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SentToUserGUID)})
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.WorkCenterGUID)})
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.WorkTicketGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As WorkTicketWorkCenterAssoc.Fields) As Unique.Utilities.DBField
            Get
                ' Looks up by the enum member's name, the key GetFields used.
                Return Me.DBFields(WhichField.ToString())
            End Get
        End Property

        Public Overloads ReadOnly Property Fn(WhichField As WorkTicketWorkCenterAssoc.Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                ' Returns PermName; IncludeTableInName prefixes TableName and a dot, which SQLJoin
                ' always requests.
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = Me.TableName & "." & Fn
            End Get
        End Property

        ''''''''''''''''''''''''''''''''''
        ' SQL simplifiers 
        ''''''''''''''''''''''''''''''''''

        Overloads Function SQLJoin(WhichField As WorkTicketWorkCenterAssoc.Fields, [Operator] As String, Value As String) As String
            ' For example, it builds "<TableName>.WorkTicketGUID" followed by Operator and Value. Value is
            ' appended exactly as given, so the caller must supply any quoting.
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Friend Shared Sub RelateToGUID(p_dsNew As System.Data.DataSet, p_TableToRelate As String, p_OrderWorkCenterGUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
            ' A new instance is created only to read the table name and the GUID column name,
            ' because this method is Shared.
            Dim myObj = New Unique.CAIRS.Common.Schema.WorkTicketWorkCenterAssoc()
            ' The foreign key points from the caller's column to this table's GUID;
            ' WorkTicketField passes None for both rules, so removing an association does not
            ' cascade to its field rows.
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, myObj.TableName, p_OrderWorkCenterGUIDFieldToRelate, myObj.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''''''''''''''''''''''''''''''''''
        ' These are only called to install/reinstall CAIRS.
        ''''''''''''''''''''''''''''''''''

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                ' Unlike WorkTicketField and WorkTicketNote, this table reports itself as not
                ' visible to users.
                Return False
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Work Order, the Work Center, the Work Order/Work Center Association, and the Person the Work Order was Sent To. " & _
                    "Provides information on the Current Status, the current Time Frame, and the current Position in the Time Frame. " & _
                    "Allows the Current User to input information regarding the Work Order."
            End Get
        End Property
    End Class
End Namespace
