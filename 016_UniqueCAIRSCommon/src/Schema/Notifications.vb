' Defines tables for notifications and event subscriptions in the same shape as the other schema
' classes. Each enum member's name is a column name, and GetFields turns a list of them into a
' cached DBFieldCollection. The DataSet hooks add a unique GUID constraint and foreign keys. Both
' tables point their UserGUID and EventTypeGUID columns at UserLookup and EventType through those
' classes' RelateToGUID methods, so those tables need to be in the DataSet before
' CreateForeignKeyConstraints runs. Neither class records renames or adds indexes, and both
' register the literal Note as their action class.
Imports Unique.Utilities

Namespace Schema

    ''' <summary>Notification centre object.</summary>
    Partial Public Class Notification
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

#Region " IClsChangedSchema "
        ''' <summary>
        ''' Returns an empty list, so no renamed fields are recorded for this table.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lsc As New List(Of Utility.ChangeSchemaItem)

            Return lsc
        End Function
#End Region

#Region "IClsTableConst"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region

#Region " IClsDataDefinition "

        ''' <summary>
        ''' Fourteen fields, one for each enum member. Dates are held twice, as Date and as Long:
        ''' CreationDate with UnixCreationDate, and DateRead with UnixDateRead. Nothing in this
        ''' class keeps each pair in step. The read pair is passed False as the third argument,
        ''' unlike the creation pair.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None, , , , Nothing, False))
                .Add(New DBField(TableName, Fields.NotificationId.ToString, True, GetType(System.Guid)))
                .Add(New DBField(TableName, Fields.Title.ToString, True, GetType(System.String)))
                .Add(New DBField(TableName, Fields.Message.ToString, True, GetType(System.String)))
                .Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(System.Guid)))
                .Add(New DBField(TableName, Fields.CreationDate.ToString, True, GetType(Date)))
                .Add(New DBField(TableName, Fields.UnixCreationDate.ToString, True, GetType(Long)))
                .Add(New DBField(TableName, Fields.IsRead.ToString, True, GetType(System.Boolean)))
                .Add(New DBField(TableName, Fields.DateRead.ToString, False, GetType(Date)))
                .Add(New DBField(TableName, Fields.UnixDateRead.ToString, False, GetType(Long)))
                .Add(New DBField(TableName, Fields.EventTypeGUID.ToString, False, GetType(System.Guid)))
                .Add(New DBField(TableName, Fields.EncodedHeading.ToString, False, GetType(String)))
                .Add(New DBField(TableName, Fields.SchemaKey.ToString, False, GetType(String)))
                .Add(New DBField(TableName, Fields.SchemaGUID.ToString, False, GetType(Guid)))
            End With
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazily built and cached per instance, so each new Notification builds its own
                ' collection on first access.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Requires a table named TableName in dsNew. GUID is made unique here, and it is the
        ''' column Notification.RelateToGUID points other tables at.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Do Not Use PK here
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both links use Rule.None for delete and update, so removing a user or an event type
            ' does not cascade to these rows. SchemaKey and SchemaGUID get no foreign key here.
            UserLookup.RelateToGUID(dsNew, TableName, Fn(Fields.UserGUID), Rule.None, Rule.None)
            EventType.RelateToGUID(dsNew, TableName, Fn(Fields.EventTypeGUID), Rule.None, Rule.None)

        End Sub

        ''' <summary>
        ''' Empty to satisfy the interface, so UserGUID and EventTypeGUID get no index from this
        ''' class.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mp As New Meta.DBSchema.MetaSchemaProperties

            ' Registers the literal Note, not this table's own name, as the action class.
            ' EventSubscription does the same.
            mp.ActionClass.Add("Note")

            Return mp

        End Function
#End Region

#Region " Properties for DB Access by Clients "

        ''' <summary>
        ''' This is how you get a DBField in this table
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Every Fields member here has a DBField in GetFields, so each enum value resolves
                ' to a field that was actually added.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Example: Fn(Fields.UserGUID) gives UserGUID, and Fn(Fields.UserGUID, True) gives the
        ''' table name, a dot, and then UserGUID.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sField As String = WhichField.ToString
                If IncludeTableInName Then
                    Return TableName & "." & sField
                Else
                    Return sField
                End If
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "A notification table."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Creates a Notification only to read its table name and GUID column. It then passes the
        ''' caller's table and column, followed by those two, to CreateForeignKey.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
                                       ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim cn As New Notification
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, cn.TableName, p_GUIDFieldToRelate, cn.Fn(Fields.GUID), _
                                    DeleteRule, "", UpdateRule)

        End Sub

#End Region

        ''' <summary>
        ''' Only ToString of each member is used, so renaming a member renames the column. Order
        ''' matters nowhere in this class.
        ''' </summary>
        Public Enum Fields
            GUID
            NotificationId
            Title
            Message
            UserGUID
            CreationDate
            UnixCreationDate
            IsRead
            DateRead
            UnixDateRead
            EventTypeGUID
            EncodedHeading
            SchemaKey
            SchemaGUID
        End Enum
    End Class


    ''' <summary>Subscription associated to a notification</summary>
    Partial Public Class EventSubscription
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

#Region " IClsChangedSchema "
        ''' <summary>
        ''' Returns an empty list, so no renamed fields are recorded for this table.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lsc As New List(Of Utility.ChangeSchemaItem)

            Return lsc
        End Function
#End Region

#Region "IClsTableConst"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region

#Region " IClsDataDefinition "

        ''' <summary>
        ''' Four fields, one per enum member. Each row pairs a user GUID and an event type GUID with
        ''' an IsSubscribed flag.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None, , , , Nothing, False))
                .Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(System.Guid)))
                .Add(New DBField(TableName, Fields.EventTypeGUID.ToString, True, GetType(System.Guid)))
                .Add(New DBField(TableName, Fields.IsSubscribed.ToString, True, GetType(System.Boolean)))
            End With
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazily built and cached per instance, so RelateToGUID's fresh instance builds
                ' its own collection if its fields are read.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Requires a table named TableName in dsNew. Only GUID is made unique; the UserGUID and
        ''' EventTypeGUID pair is not constrained here.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Do Not Use PK here
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Same links as Notification: UserGUID to UserLookup and EventTypeGUID to EventType,
            ' with Rule.None so deletes and updates there do not cascade.
            UserLookup.RelateToGUID(dsNew, TableName, Fn(Fields.UserGUID), Rule.None, Rule.None)
            EventType.RelateToGUID(dsNew, TableName, Fn(Fields.EventTypeGUID), Rule.None, Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mp As New Meta.DBSchema.MetaSchemaProperties

            ' Registers the literal Note as the action class, the same as Notification.
            mp.ActionClass.Add("Note")

            Return mp

        End Function
#End Region

#Region " Properties for DB Access by Clients "

        ''' <summary>
        ''' This is how you get a DBField in this table
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' All four Fields members have a DBField, so any enum value resolves to one added
                ' in GetFields.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Example: Fn(Fields.IsSubscribed, True) gives the table name, a dot, and then
        ''' IsSubscribed. Without the flag it gives just IsSubscribed.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sField As String = WhichField.ToString
                If IncludeTableInName Then
                    Return TableName & "." & sField
                Else
                    Return sField
                End If
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Subscribe to events and recieve notifications."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Lets another schema class point a GUID column at EventSubscription's GUID. A fresh
        ''' instance is created only to read TableName and the GUID column name.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
                                       ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim cn As New EventSubscription
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, cn.TableName, p_GUIDFieldToRelate, cn.Fn(Fields.GUID), _
                                    DeleteRule, "", UpdateRule)

        End Sub

#End Region

        ''' <summary>
        ''' Member names double as column names through ToString, so renaming one renames the column
        ''' that GetFields and Fn produce.
        ''' </summary>
        Public Enum Fields
            GUID
            UserGUID
            EventTypeGUID
            IsSubscribed
        End Enum
    End Class

End Namespace
