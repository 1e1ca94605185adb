' Defines a table whose rows hold a call record update status and a toll ticket type, both Byte
' codes tied to enums in DTO.Table.TollTicketsCallRecordsUpdate. GetFields builds the field list
' once and DBFields caches it in m_DbFields. DBFieldItem, Fn and SQLJoin all resolve names through
' that cache. Only a GUID unique constraint is created, with no foreign keys or indexes.
Namespace Schema
    Partial Public Class TollTicketsCallRecordsUpdate
        Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseSchema

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            ' Names "Organization" and the literal "TollTicketMain" as action classes, rather than
            ' reading TollTicketMain's TblName.
            GetMetaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Organization")
            GetMetaProperties.ActionClass.Add("TollTicketMain")
        End Function
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public Enum Fields
            GUID
            Call_Record_Update_Status
            Toll_Ticket_Type
        End Enum
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection
            With m_DbFields
                .Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
                ' Both codes default to Zero, so a new row starts at 0. The dropdown managers are
                ' built inline here rather than through shared factories as TollTicketMain does.
                Dim df As New Unique.Utilities.DBField(TableName, Fields.Call_Record_Update_Status.ToString, True, GetType(Byte), , Unique.Utilities.DbFieldDefault.Zero)
                df.DropdownManager = New Unique.Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.TollTicketsCallRecordsUpdate.CallRecordUpdatedStatus))
                .Add(df)
                Dim tickettype As New Unique.Utilities.DBField(TableName, Fields.Toll_Ticket_Type.ToString, True, GetType(Byte), , Unique.Utilities.DbFieldDefault.Zero)
                tickettype.DropdownManager = New Unique.Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.TollTicketsCallRecordsUpdate.TollTicketType))
                .Add(tickettype)
            End With
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' The collection is built on first access only, and later reads share the same
                ' collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is unique, so many rows may share the same status and ticket type.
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
                ' Every enum member is registered under its ToString in GetFields, so this name
                ' lookup resolves all three.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' PermName is read from the cached DBField, so calling Fn builds DBFields if it
                ' has not been built yet.
                Dim RetStr As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then RetStr = Me.TableName & "." & RetStr
                Return RetStr
            End Get
        End Property

        ''' <summary>
        ''' Produces "&lt;table&gt;.&lt;field&gt;&lt;Operator&gt;&lt;Value&gt;". Value is inserted exactly as
        ''' given, so the caller supplies any quoting.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, _
                                ByVal [Operator] As String, _
                                ByVal Value As String) As String
            ' For example, SQLJoin(Fields.Toll_Ticket_Type, " = ", "1") gives TableName & "." &
            ' the field's PermName & " = 1".
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class
End Namespace
