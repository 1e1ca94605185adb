' Defines the header table shared by all toll tickets: the ticket id, opening and closing operator
' and time, type, status, comments and a canceled flag. GetFields builds the field list once and
' DBFields caches it, while Fn and SQLJoin derive column names from that list through DBFieldItem.
' Shared helpers let other schemas point at this table: GUIDRelationship supplies the
' GUID-to-IDNumber link used by ControlNumbersAssigned, and the two dropdown factories tie
' Ticket_Type and Ticket_Status to DTO enums. The table declares no foreign keys of its own.
Namespace Schema
    Partial Public Class TollTicketMain
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsDatabaseSchema

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            ' A fresh properties object is tagged with "Organization" and then with this table's
            ' own TblName.
            GetMetaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Organization")
            GetMetaProperties.ActionClass.Add(TblName)
        End Function
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                ' ControlNumbersAssigned builds its foreign key with the literal "TollTicketMain",
                ' so that string and TblName must stay in step.
                Return TblName
            End Get
        End Property
        'TABLE CLASS FIELD ENUM Do not change 
        Public Enum Fields
            GUID
            IDNumber
            Opening_Operator_Number
            Opening_Date_Time
            Closing_Operator_Number
            Closing_Date_Time
            Ticket_Type
            Ticket_Status
            Toll_Ticket_Comments
            ' Whether the ticket was canceled; 018 TollTicketMain builds the list's drop-downs when it is shown.
            CanceledCheckBox
        End Enum
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection
            With m_DbFields
                .Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
                ' IDNumber and the two operator numbers are strings with length 50, while the
                ' comments field below passes no length.
                .Add(New Unique.Utilities.DBField(TableName, Fields.IDNumber.ToString, True, GetType(String), 50, Unique.Utilities.DbFieldDefault.none))
                .Add(New Unique.Utilities.DBField(TableName, Fields.Opening_Operator_Number.ToString, False, GetType(String), 50, Unique.Utilities.DbFieldDefault.none))
                .Add(New Unique.Utilities.DBField(TableName, Fields.Opening_Date_Time.ToString, False, GetType(System.DateTime), , Unique.Utilities.DbFieldDefault.none))
                .Add(New Unique.Utilities.DBField(TableName, Fields.Closing_Operator_Number.ToString, False, GetType(String), 50, Unique.Utilities.DbFieldDefault.none))
                .Add(New Unique.Utilities.DBField(TableName, Fields.Closing_Date_Time.ToString, False, GetType(System.DateTime), , Unique.Utilities.DbFieldDefault.none))
                ' Type and status are stored as Byte with a Zero default and are shown through
                ' dropdown managers built from the DTO enums, so a stored value is the enum's
                ' numeric value and a new row starts at 0.
                Dim ttType As New Unique.Utilities.DBField(TableName, Fields.Ticket_Type.ToString, True, GetType(Byte), , Unique.Utilities.DbFieldDefault.Zero)
                ttType.DropdownManager = DropdownManagerForTicketType()
                .Add(ttType)

                Dim ttStatus As New Unique.Utilities.DBField(TableName, Fields.Ticket_Status.ToString, True, GetType(Byte), , Unique.Utilities.DbFieldDefault.Zero)
                ttStatus.DropdownManager = DropdownManagerForTicketStatus()
                .Add(ttStatus)
                .Add(New Unique.Utilities.DBField(TableName, Fields.Toll_Ticket_Comments.ToString, False, GetType(String), , Unique.Utilities.DbFieldDefault.none, , , , "For the operator to make comments on the toll tickets"))
                ' This defaults to False, so a ticket counts as not canceled unless the flag is
                ' set.
                .Add(New Unique.Utilities.DBField(TableName, Fields.CanceledCheckBox.ToString, False, GetType(Boolean), , Unique.Utilities.DbFieldDefault.False, , , , "Whether the toll ticket was canceled."))
            End With
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is constrained as unique, and IDNumber gets no unique constraint here.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)}) 'Unique Constraints

        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        '****************************************************
        'Mandatory for all table classes for referencing fields
        '****************************************************
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                ' All ten enum members are registered under their ToString in GetFields, so this
                ' name lookup finds each of them once DBFields is built.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' This uses the field's PermName rather than the enum name, and with
                ' IncludeTableInName the result is TableName & "." & PermName.
                Dim RetStr As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then RetStr = Me.TableName & "." & RetStr
                Return RetStr
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, _
                                ByVal [Operator] As String, _
                                ByVal Value As String) As String
            ' Value is appended verbatim after the operator, so quoting and parameter markers are
            ' the caller's job; for example, SQLJoin(Fields.Ticket_Status, "=", "0") ends in "=0".
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Generic toll ticket header information - common for all toll tickets"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        Friend Shared Function GUIDRelationship(Optional ByVal customName As String = "Toll Ticket ID") As Unique.Utilities.DBField.SchemaRelationship
            ' Because the method is shared, it builds a throwaway instance to reach the
            ' instance-level Fn. The relationship keys on GUID and lists IDNumber as the related
            ' column.
            Dim mySchema As New TollTicketMain
            Dim IDRel As New Unique.Utilities.DBField.SchemaRelationship(mySchema, mySchema.Fn(Fields.GUID), New String() {mySchema.Fn(Fields.IDNumber)})
            Return IDRel
        End Function
        Public Shared Function DropdownManagerForTicketType() As Unique.Utilities.DBField.DropdownManagerClass
            ' Each call returns a new manager over the DTO enum, and GetFields calls these once
            ' per field build.
            Return New Unique.Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.TollTicketMain.Type))
        End Function

        Public Shared Function DropdownManagerForTicketStatus() As Unique.Utilities.DBField.DropdownManagerClass
            Return New Unique.Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.TollTicketMain.Status))

        End Function
        Public ReadOnly Property FnSummaryOpenDate As String
            Get
                ' These are fixed names outside the Fields enum, so they have no DBField and
                ' cannot go through DBFieldItem or Fn.
                Return "Open_Date"
            End Get
        End Property

        Public ReadOnly Property FnSummaryCloseDate As String
            Get
                Return "Close_Date"
            End Get
        End Property

    End Class
End Namespace
