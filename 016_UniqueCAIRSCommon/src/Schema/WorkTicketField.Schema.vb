' Describes the WorkTicketField table, which holds one value for each work-flow custom field on a
' work ticket, optionally separated by work center within that ticket. The Fields enum names the
' columns. GetFields turns them into DBField definitions, which are cached on first read through
' DBFields. DBFieldItem and Fn look columns up by enum name and return the column names that the
' other members use. At install time the three Create methods receive the same DataSet and add
' unique constraints, foreign keys and indexes to the table of this name, so that table must
' already be in the DataSet.
Namespace Schema
    Public Class WorkTicketField
        Inherits Unique.CAIRS.Common.Schema.BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsChangedSchema
        ' These next fields define the table
        Public Enum Fields
            ''' <summary>
            ''' Each member name is also the key of its DBField: GetFields registers columns under
            ''' Fields.X.ToString() and DBFieldItem looks them up the same way, so renaming a member
            ''' renames the column key.
            ''' </summary>
            GUID
            WorkTicketGUID
            WorkFlowCustomFieldGUID
            WorkTicketWorkCenterGUID
            Value
            Required
            Position_In_Work_Flow
        End Enum

        ''' <summary>
        ''' Maximum length of the Value column, the same as the Value column of WorkOrderField,
        ''' which holds the work order's copy of the same custom field values.
        ''' </summary>
        Public Const FieldLengthValue As Integer = 80

        ' Schema Definition Part One
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            ' Tags the table with the WorkOrder action class, the same tag the note and work
            ' center association tables use.
            Dim RetVal As New Unique.Meta.DBSchema.MetaSchemaProperties()
            RetVal.ActionClass.Add("WorkOrder")
            Return RetVal
        End Function

        ''' <summary>
        ''' Returns a single change entry named "ExtendedValue"; the name is a plain string, not a
        ''' Fields member, so it is never checked against the column list.
        ''' </summary>
        Public Overloads Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim myList = New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
            ' Notice that this has nothing to do with the ChangeSchemaItem(EnumField As System.Enum)  method.  It is a different method.
            myList.Add(New Utility.ChangeSchemaItem("ExtendedValue", #12/22/2009#))
            Return myList
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the column list in enum order and also stores it in m_DbFields, so calling this
        ''' directly replaces any customized collection already cached.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection()
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.WorkTicketGUID.ToString(), True, GetType(System.Guid), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="Identifies the Work Ticket for the Work Ticket Field."))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.WorkFlowCustomFieldGUID.ToString(), True, GetType(System.Guid), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="Reference to the field definition."))
            ' This is the only reference column passed False in the third argument, which matches
            ' its description as optional.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.WorkTicketWorkCenterGUID.ToString(), False, GetType(System.Guid), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="An optional reference to a specific work center in the ticket.  If a work center is provided, then the field can have a differen value in each work center."))
            ' Passes FieldLengthValue positionally as the length, so changing the constant changes
            ' the column width; no other column here is given a length.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Value.ToString(), False, GetType(System.String), FieldLengthValue, Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="Provides the Value for the Work Ticket Field."))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Required.ToString(), True, GetType(System.Boolean), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="Determines whether or not the system requires this field to be filled out before closing a work center in the ticket."))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Position_In_Work_Flow.ToString(), False, GetType(Integer), p_fieldDefaultValue:=Unique.Utilities.DbFieldDefault.DefaultValue, p_fieldDescription:="When viewing all fields for a ticket at once, determines the order in which the fields are displayed."))
            Return m_DBFields
        End Function

        Public Overloads ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' Fields are defined lazily so that they can be customized in other applications
                If m_DbFields Is Nothing Then
                    ' The first read builds the collection and later reads return the cached one,
                    ' so edits to the returned collection persist for this instance.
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
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.GUID)})
            ' Allows at most one row per custom field per ticket per work center: ticket T with
            ' field F may have one row for work center W1 and another for W2, but a second T/F/W1
            ' row violates the constraint.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.WorkTicketGUID), Fn(Fields.WorkFlowCustomFieldGUID), Fn(Fields.WorkTicketWorkCenterGUID)})
        End Sub

        ' Create indexes on any fields that will be foreign keys.
        Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' The ticket link is passed Cascade for delete and update, so ticket changes carry
            ' through to its field values; the work center and custom field links are passed None
            ' and get no cascade.
            WorkTicket.RelateToGUID(dsNew, Me.TableName, Fn(Fields.WorkTicketGUID), Rule.Cascade, Rule.Cascade)
            WorkTicketWorkCenterAssoc.RelateToGUID(dsNew, Me.TableName, Fn(Fields.WorkTicketWorkCenterGUID), Rule.None, Rule.None)
            WorkFlowCustomField.RelateToGUID(dsNew, Me.TableName, Fn(Fields.WorkFlowCustomFieldGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.Value)})
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.WorkFlowCustomFieldGUID)})
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.WorkTicketWorkCenterGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As WorkTicketField.Fields) As Unique.Utilities.DBField
            Get
                ' Resolves by enum name, which finds a field for each member because GetFields
                ' adds a DBField for every Fields member.
                Return Me.DBFields(WhichField.ToString())
            End Get
        End Property

        Public Overloads ReadOnly Property Fn(WhichField As WorkTicketField.Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                ' Returns the field's PermName; with IncludeTableInName it becomes TableName & "."
                ' & PermName, which is the form SQLJoin uses.
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = Me.TableName & "." & Fn
            End Get
        End Property

        ''''''''''''''''''''''''''''''''''
        ' SQL simplifiers 
        ''''''''''''''''''''''''''''''''''

        Overloads Function SQLJoin(WhichField As WorkTicketField.Fields, [Operator] As String, Value As String) As String
            ' Value is appended verbatim with no quoting or spacing, so Operator " = " and Value
            ' "'x'" give <TableName>.<Value column> = 'x'.
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        ''''''''''''''''''''''''''''''''''
        ' Accessing other tables.  
        ''''''''''''''''''''''''''''''''''

        Friend Shared Sub RelateToGUID(p_dsNew As System.Data.DataSet, p_TableToRelate As String, p_TicketFieldGUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
            ' A new instance is created only to read the table and GUID column names, because this
            ' method is Shared; the foreign key runs from the caller's column to this table's
            ' GUID, using the caller's rules.
            Dim myobj = New Unique.CAIRS.Common.Schema.WorkTicketField()
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, myobj.TableName, p_TicketFieldGUIDFieldToRelate, myobj.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''''''''''''''''''''''''''''''''''
        ' These are only called to install/reinstall CAIRS.
        ''''''''''''''''''''''''''''''''''

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of the values of all fields in a work ticket."
            End Get
        End Property
    End Class

End Namespace
