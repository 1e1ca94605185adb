' Defines the table that ties a control number to the toll ticket it was used with, and also to a
' TCO record and an organization. GetFields gives each link field a relationship from the parent
' schema's GUIDRelationship, and CreateForeignKeyConstraints turns the same links into dataset
' relations. GetChanges reports one schema change item for the control number column. Fn reads
' PermName through DBFieldItem, so any call to Fn or SQLJoin forces the field collection to be
' built first.
Namespace Schema
    Partial Public Class ControlNumbersAssigned
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsDatabaseSchema
        Implements IClsChangedSchema

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("ActiveCalls")
        End Function
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' Each link field carries a relationship object from its parent schema's
            ' GUIDRelationship. TTMainGUID and Control_Number_Guid pass True for the third
            ' argument, TCOGuid and OrgGUID pass False, and OrgData's relationship is requested
            ' with Nothing.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.TTMainGUID.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.none, TollTicketMain.GUIDRelationship("Toll Ticket ID")))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Control_Number_Guid.ToString, True, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.none, TollTicketControlNumbers.GUIDRelationship("Control Number")))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.TCOGuid.ToString, False, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.none, TCOMain.GUIDRelationship("TCO")))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.OrgGUID.ToString, False, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.none, OrgData.GUIDRelationship(Nothing)))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' GetFields assigns m_DbFields as well as returning it, so the collection is built
                ' only on the first read.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is made unique here, so no constraint in this class stops the same ticket
            ' or control number from appearing on several rows.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)}) 'Unique Constraints
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Each call passes Rule.None and Rule.Cascade as its rule arguments. The parent tables
            ' are named "TollTicketMain", TCOMain.TblName and "TollTicketControlNumbers", so those
            ' tables must already be in dsNew, and the literal names must match the parent
            ' schemas' TableName.
            Unique.Utilities.ADOMod.CreateForeignKey(dsNew, TableName, "TollTicketMain", Fields.TTMainGUID.ToString, TollTicketMain.Fields.GUID.ToString, Rule.None, "", Rule.Cascade)
            Unique.Utilities.ADOMod.CreateForeignKey(dsNew, TableName, TCOMain.TblName, Fields.TCOGuid.ToString, TCOMain.Fields.GUID.ToString, Rule.None, "", Rule.Cascade)
            Unique.Utilities.ADOMod.CreateForeignKey(dsNew, TableName, "TollTicketControlNumbers", Fields.Control_Number_Guid.ToString, TollTicketControlNumbers.Fields.GUID.ToString, Rule.None, "", Rule.Cascade)
            ' The organization link goes through OrgData's helper with Rule.None for both rules,
            ' unlike the three relations above, which pass Rule.Cascade.
            OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrgGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        '****************************************************
        'Mandatory for all table classes for referencing fields
        '****************************************************
        Public Enum Fields
            GUID
            TTMainGUID
            TCOGuid
            OrgGUID
            Control_Number_Guid
        End Enum
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                ' The lookup is by the enum member's name, which is the name each field was
                ' registered under in GetFields, so the enum's order need not match the order in
                ' which fields are added.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim RetStr As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then RetStr = Me.TableName & "." & RetStr
                Return RetStr
            End Get
        End Property

        ''' <summary>
        ''' Produces "&lt;table&gt;.&lt;field&gt;&lt;Operator&gt;&lt;Value&gt;". Value is inserted exactly as
        ''' given, so a string literal must arrive already quoted.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, _
                                ByVal [Operator] As String, _
                                ByVal Value As String) As String
            ' For example, SQLJoin(Fields.TTMainGUID, " = ", "@id") gives TableName & "." & the
            ' TTMainGUID PermName & " = @id".
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Control Numbers assigned and used with toll ticket"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim lst As New List(Of Utility.ChangeSchemaItem)

            ' A single change item pairs the name "Control_Number" with the current
            ' Control_Number_Guid field, together with a fixed date.
            Dim cn As New Utility.ChangeSchemaItem("Control_Number", Fields.Control_Number_Guid.ToString, #12/10/2010#)
            lst.Add(cn)

            Return lst
        End Function
    End Class
End Namespace
